' Shows a prior-authorization record for a pharmacy request chosen by the drslno query value. On
' first load it fills the insurer list and header labels from the master row. It then binds the
' item repeater and the patient's allergy list. The allergy lookup reads the patient number from
' the label that the master row set, so it must run after the header is filled. Later postbacks
' only refresh the allergy list and tell the browser whether to show its panel.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.Script.Serialization
Imports System.Web.Services
Imports System.Web.HttpContext
Imports System.IO
Imports System

Imports Cylaza.Sysatro.CAS.Domain

Partial Public Class Pharmacy_PriorAuthorizationStatus
    Inherits System.Web.UI.Page

    Dim DT As New DataTable
    Dim _genFun As New GenFunction
    Dim _objpharmacy As New PharmacyBLL
    Dim InsurDT As New DataTable
    Dim MasterdetailsDT As New DataTable
    Dim detailsDT As New DataTable
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFun.CheckSession()
        _genFun.RunScript(Me, "setPageNation();", True)
        _genFun.RunScript(Me, "converttodaecimal();", True)
        Try
            ' A missing PHCounter entry makes ToString throw, so both the empty case and the
            ' missing case end on the login page.
            If Session("PHCounter").ToString <> "" Then

            Else
                Response.Redirect("../Login.aspx")
            End If

        Catch ex As Exception
            Response.Redirect("../Login.aspx")
        End Try
        If Not IsPostBack Then

            InsurDT = _objpharmacy.GetInsr()
            If InsurDT.Rows.Count > 0 Then
                cmbinsr.DataSource = InsurDT
                cmbinsr.DataTextField = InsurDT.Columns("CUC_NAME").ToString
                cmbinsr.DataValueField = InsurDT.Columns("CU_CODE").ToString
                cmbinsr.DataBind()
                ' The blank item is appended after DataBind, so it is the last option. Assigning
                ' Value below selects the stored insurer when the list holds that code.
                cmbinsr.Items.Add("")
            End If

            MasterdetailsDT = _objpharmacy.GetPriorauthmaster(Request("drslno"))
            hiddrslno.Value = Request("drslno")
            If MasterdetailsDT.Rows.Count > 0 Then
                patidLBL.InnerText = MasterdetailsDT.Rows(0).Item("PT_NO").ToString
                patnameLBL.InnerText = MasterdetailsDT.Rows(0).Item("PTC_PTNAME").ToString

                cmbinsr.Value = MasterdetailsDT.Rows(0).Item("CU_CODE").ToString
                erxrefnoLBL.InnerText = MasterdetailsDT.Rows(0).Item("ERXREFNO").ToString

                apprvlCodeLBL.InnerText = MasterdetailsDT.Rows(0).Item("PHARMACY_AUTHID").ToString

                commntsLBL.InnerText = MasterdetailsDT.Rows(0).Item("PREAUTHCOMMENTS").ToString

            End If

            ' The allergy lookup must come after the master block, since it keys on patidLBL. With
            ' no master row the label stays as the markup set it.
            bindRpt(Request("drslno"))
            GetAllergyDetails()
        End If

    End Sub

    ''' <summary>
    ''' Public so the details repeater can be rebound for another request number. The number is also
    ''' stored in hiddrslno for the client.
    ''' </summary>
    Public Sub bindRpt(ByVal drslno As String)
        hiddrslno.Value = drslno
        detailsDT = _objpharmacy.Getpriorauthdetails(drslno)

        If detailsDT.Rows.Count > 0 Then
            rptErx.DataSource = detailsDT
            rptErx.DataBind()
        Else
            ' With no detail rows, binding the empty page-level table clears any earlier rows
            ' instead of leaving them in place.
            rptErx.DataSource = DT
            rptErx.DataBind()
        End If
    End Sub

    Private Sub GetAllergyDetails()
        Try
            Dim _PharmacyBLL As New PharmacyBLL
            ' This local table hides the page-level DT, so the empty table used by bindRpt is not
            ' changed.
            Dim DT As New DataTable
            lblAllergyMedicine.Visible = False

            DT = _PharmacyBLL.GetAllergeticMedicineDetails(patidLBL.InnerText.Trim())
            If DT.Rows.Count > 0 Then
                rptAllergicMed.DataSource = DT
                rptAllergicMed.DataBind()
                lblAllergyMedicine.Visible = True
            Else
                rptAllergicMed.DataSource = Nothing
                rptAllergicMed.DataBind()
                lblAllergyMedicine.Visible = False
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Protected Sub btAllergicMed_ServerClick(sender As Object, e As EventArgs) Handles btAllergicMed.ServerClick
        Try

            GetAllergyDetails()
            ' The item count after rebinding decides which script runs: the popup script when rows
            ' exist, or hiding the panel when there are none.
            If rptAllergicMed.Items.Count > 0 Then
                RunScript("AllergicMedicine();")
            Else
                _genFun.RunScript(Me, "$('#divAllergicMedicine').css('display', 'none');", True)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Private Sub RunScript(ByVal Script As String, Optional addScriptTag As Boolean = False)
        Try
            If addScriptTag = True Then Script = "$(document).ready(function() {   " & Script & "});"

            ' The key is the current second plus Rnd(1500), a value in [0,1). This makes two
            ' blocks registered in the same second get different keys, so neither is dropped as a
            ' duplicate.
            ScriptManager.RegisterClientScriptBlock(Page, Page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
