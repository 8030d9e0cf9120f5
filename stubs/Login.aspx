<%@ Page Language="VB" %>
<%-- Stand-in for the hospital system's sign-in, which is not part of this project: it stores HoCode, PHCode and
     PHCounter from its form or query string in the session and, given ReturnUrl, redirects there. --%>
<script runat="server">
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        If Request("HoCode") IsNot Nothing Then
            Session("HoCode") = Request("HoCode")
            Session("PHCode") = Request("PHCode")
            Session("PHCounter") = Request("PHCounter")
            If Request("ReturnUrl") <> "" Then Response.Redirect(Request("ReturnUrl"))
        End If
    End Sub
</script>
<html>
<body>
    <form method="post">
        HoCode <input name="HoCode" /> PHCode <input name="PHCode" /> Counter <input name="PHCounter" />
        <input type="hidden" name="ReturnUrl" value="<%= Server.HtmlEncode(Request("ReturnUrl")) %>" />
        <input type="submit" value="Sign in" />
    </form>
</body>
</html>
