Imports MySqlConnector

Namespace Cylaza.Sysatro.CAS.Domain

    ' Reads the pharmacy's prior authorization data from MariaDB (connection string "Pharmacy" in web.config).
    Public Class PharmacyBLL

        ''' <summary>
        ''' Unfiltered list of every insurer, code and name, ordered by CU_CODE and taking no
        ''' parameter.
        ''' </summary>
        Public Function GetInsr() As DataTable
            Return GetTable("SELECT CU_CODE, CUC_NAME FROM INSURER ORDER BY CU_CODE")
        End Function

        ''' <summary>
        ''' Looks up the request header by DRSLNO; an unknown number gives a table with these
        ''' columns and no rows, not an error.
        ''' </summary>
        Public Function GetPriorauthmaster(ByVal drslno As String) As DataTable
            Return GetTable("SELECT PT_NO, PTC_PTNAME, CU_CODE, ERXREFNO, PHARMACY_AUTHID, PREAUTHCOMMENTS FROM PRIORAUTH_MASTER WHERE DRSLNO = @drslno", "@drslno", drslno)
        End Function

        ''' <summary>
        ''' Item rows come back in SLNO order, so callers that bind them in order keep the entry
        ''' order of the request.
        ''' </summary>
        Public Function Getpriorauthdetails(ByVal drslno As String) As DataTable
            Return GetTable("SELECT ITC_DRGCODE, ITC_DESC, QTY, ITN_RATE, PATIENTSHARE, INSURED, PTN_ERXREJQTY_CANCLD FROM PRIORAUTH_DETAIL WHERE DRSLNO = @drslno ORDER BY SLNO", "@drslno", drslno)
        End Function

        ''' <summary>
        ''' Keyed by patient number, not request number, so a caller needs the PT_NO from the master
        ''' row before calling this.
        ''' </summary>
        Public Function GetAllergeticMedicineDetails(ByVal ptno As String) As DataTable
            Return GetTable("SELECT meddesc, gen_desc, otherallergy FROM PATIENT_ALLERGY WHERE PT_NO = @ptno ORDER BY SLNO", "@ptno", ptno)
        End Function

        ''' <summary>
        ''' Takes at most one named parameter; with name left Nothing the SQL runs unparameterised.
        ''' Fill opens and closes the connection itself, and any database error, such as a missing
        ''' table, reaches the caller unhandled.
        ''' </summary>
        Private Function GetTable(ByVal sql As String, Optional ByVal name As String = Nothing, Optional ByVal value As String = Nothing) As DataTable
            Dim DT As New DataTable
            Using con As New MySqlConnection(ConfigurationManager.ConnectionStrings("Pharmacy").ConnectionString)
                Using cmd As New MySqlCommand(sql, con)
                    If name IsNot Nothing Then cmd.Parameters.AddWithValue(name, value)
                    Using da As New MySqlDataAdapter(cmd)
                        da.Fill(DT)
                    End Using
                End Using
            End Using
            Return DT
        End Function

    End Class

End Namespace
