' Stand-in for the site's sign-in, a service that isn't rebuilt here. It asks for an account's login,
' takes no password, and sets what a sign-in sets for the site: the signed-in account, the browser's
' screen resolution and the PassiveNode setting. Then it returns to ReturnUrl, or to the user accounts.
Imports System.Configuration

Public Class SignIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim Message = ""
        If context.Request.HttpMethod = "POST" Then
            If context.Request.Form("Login") <> "" Then
                context.Session("UserID") = context.Request.Form("Login")
                context.Session("ScreenResolution") = context.Request.Form("ScreenResolution")
                context.Session("PassiveNode") = CBool(ConfigurationManager.AppSettings("PassiveNode"))
                context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "/admin/users/default.aspx"), False)
                Return
            End If
            Message = "<p>Please enter your login.</p>"
        End If
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign In</title></head><body><h1>Sign In</h1>" & Message &
            "<form method=""post""><label>Login <input name=""Login"" autofocus></label> " &
            "<input type=""hidden"" name=""ScreenResolution"" id=""ScreenResolution""><input type=""submit"" value=""Sign In""></form>" &
            "<script>document.getElementById('ScreenResolution').value = screen.width + 'x' + screen.height;</script></body></html>")
    End Sub
End Class
