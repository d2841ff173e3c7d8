<%@ Page Language="vb" %>
<%-- Stand-in for the application's sign-in, with no password: it takes a user id and a seg_sesion id,
     issues the forms ticket that the header reads (name = the user id, UserData = the session id) and
     returns to the page that was asked for. --%>
<script runat="server">
    Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        If Request.QueryString("usuario") <> "" Then
            Dim tkt As New FormsAuthenticationTicket(1, Request.QueryString("usuario"), Date.Now, Date.Now.AddHours(8), False, Request.QueryString("sesion"))
            Response.Cookies.Add(New HttpCookie(FormsAuthentication.FormsCookieName, FormsAuthentication.Encrypt(tkt)))
            Response.Redirect(If(Request.QueryString("ReturnUrl"), "inicio.aspx"))
        End If
    End Sub
</script>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /></head>
<body>
    <form method="get">
        Usuario <input name="usuario" /> Sesión <input name="sesion" />
        <input type="hidden" name="ReturnUrl" value="<%= Server.HtmlEncode(Request.QueryString("ReturnUrl")) %>" />
        <input type="submit" value="Ingresar" />
    </form>
</body>
</html>
