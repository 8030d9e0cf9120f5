-- Prior authorization status page: one table per list the page shows, with sample rows.
CREATE TABLE INSURER (
  CU_CODE VARCHAR(10) PRIMARY KEY,
  CUC_NAME VARCHAR(100) NOT NULL
);

CREATE TABLE PRIORAUTH_MASTER (
  DRSLNO INT PRIMARY KEY,
  PT_NO VARCHAR(20) NOT NULL,
  PTC_PTNAME VARCHAR(100) NOT NULL,
  CU_CODE VARCHAR(10),
  ERXREFNO VARCHAR(30),
  PHARMACY_AUTHID VARCHAR(30),
  PREAUTHCOMMENTS VARCHAR(500)
);

CREATE TABLE PRIORAUTH_DETAIL (
  SLNO INT AUTO_INCREMENT PRIMARY KEY,
  DRSLNO INT NOT NULL,
  ITC_DRGCODE VARCHAR(20) NOT NULL,
  ITC_DESC VARCHAR(200) NOT NULL,
  QTY DECIMAL(12,3) NOT NULL,
  ITN_RATE DECIMAL(12,3) NOT NULL,
  PATIENTSHARE DECIMAL(12,3) NOT NULL,
  INSURED CHAR(1) NOT NULL DEFAULT 'N',
  PTN_ERXREJQTY_CANCLD CHAR(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE PATIENT_ALLERGY (
  SLNO INT AUTO_INCREMENT PRIMARY KEY,
  PT_NO VARCHAR(20) NOT NULL,
  meddesc VARCHAR(100),
  gen_desc VARCHAR(100),
  otherallergy VARCHAR(200)
);

INSERT INTO INSURER VALUES ('INS01', 'Gulf Health Insurance'), ('INS02', 'National Care TPA'), ('INS03', 'Medline Assurance');

INSERT INTO PRIORAUTH_MASTER VALUES
  (1, 'PT1001', 'Sara Ahmed', 'INS02', 'ERX-2026-0001', 'AUTH-77341', 'Approved except the cancelled items.'),
  (2, 'PT1002', 'Omar Khalid', 'INS01', 'ERX-2026-0002', 'AUTH-77342', 'Pending review.');

INSERT INTO PRIORAUTH_DETAIL (DRSLNO, ITC_DRGCODE, ITC_DESC, QTY, ITN_RATE, PATIENTSHARE, INSURED, PTN_ERXREJQTY_CANCLD) VALUES
  (1, 'D0001', 'Amoxicillin 500mg Capsule', 2.500, 12.750, 1.275, 'Y', 'N'),
  (1, 'D0002', 'Paracetamol 500mg Tablet', 20.000, 0.450, 0.900, 'Y', 'N'),
  (1, 'D0003', 'Omeprazole 20mg Capsule', 14.000, 1.125, 1.575, 'N', 'Y'),
  (1, 'D0004', 'Metformin 850mg Tablet', 60.000, 0.300, 1.800, 'Y', 'N'),
  (1, 'D0005', 'Atorvastatin 20mg Tablet', 30.000, 1.850, 5.550, 'Y', 'N'),
  (1, 'D0006', 'Salbutamol Inhaler 100mcg', 1.000, 18.000, 1.800, 'Y', 'N'),
  (1, 'D0007', 'Cetirizine 10mg Tablet', 10.000, 0.600, 0.600, 'N', 'Y'),
  (1, 'D0008', 'Vitamin D3 1000IU Tablet', 30.000, 0.250, 0.750, 'Y', 'N'),
  (1, 'D0009', 'Ibuprofen 400mg Tablet', 15.000, 0.350, 0.525, 'Y', 'N'),
  (1, 'D0010', 'Losartan 50mg Tablet', 30.000, 1.400, 4.200, 'Y', 'N'),
  (1, 'D0011', 'Insulin Glargine Pen', 5.000, 42.125, 21.063, 'Y', 'N'),
  (1, 'D0012', 'Clopidogrel 75mg Tablet', 28.000, 2.100, 5.880, 'N', 'N'),
  (2, 'D0002', 'Paracetamol 500mg Tablet', 10.000, 0.450, 0.450, 'Y', 'N'),
  (2, 'D0009', 'Ibuprofen 400mg Tablet', 12.000, 0.350, 0.420, 'N', 'Y');

INSERT INTO PATIENT_ALLERGY (PT_NO, meddesc, gen_desc, otherallergy) VALUES
  ('PT1001', 'Antibiotic', 'Penicillin', ''),
  ('PT1001', 'Analgesic', 'Aspirin', 'Sulfa drugs');
