Namespace Cylaza.Sysatro.CAS.Domain

    ' Shared page helpers: the sign-in check, client script registration and the site's error log.
    Public Class GenFunction

        ' A session without HoCode has not been through the hospital system's sign-in.
        Public Sub CheckSession()
            Dim context = HttpContext.Current
            If Convert.ToString(context.Session("HoCode")) = "" Then
                context.Response.Redirect("~/Login.aspx")
            End If
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal Script As String, Optional addScriptTag As Boolean = False)
            If addScriptTag = True Then Script = "$(document).ready(function() {   " & Script & "});"
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
        End Sub

        ' Appends one dated line to App_Data/ErrorLog.txt under the site.
        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception, ByVal Details As String, ByVal MoreDetails As String)
            Dim logDir = HttpContext.Current.Server.MapPath("~/App_Data")
            Directory.CreateDirectory(logDir)
            Dim line = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Message & " | " & ex.ToString().Replace(Environment.NewLine, " ")
            If Details <> "" Then line &= " | " & Details
            If MoreDetails <> "" Then line &= " | " & MoreDetails
            File.AppendAllText(Path.Combine(logDir, "ErrorLog.txt"), line & Environment.NewLine)
        End Sub

    End Class

End Namespace
