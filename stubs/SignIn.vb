' STAND-IN for the hospital system's sign-in, which is not part of this screen.
' It asks for a user code and a hospital code, puts them in Session("UserCode") and Session("HoCode"),
' and goes back to ReturnUrl. It checks no password: it only lets the screen run on this machine.
Namespace Stubs

    Public Class SignIn
        Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

        Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
            Dim _returnUrl As String = If(context.Request("ReturnUrl"), "")
            If context.Request.HttpMethod = "POST" AndAlso context.Request.Form("UserCode") <> "" AndAlso context.Request.Form("HoCode") <> "" Then
                context.Session("UserCode") = context.Request.Form("UserCode").Trim
                context.Session("HoCode") = context.Request.Form("HoCode").Trim
                context.Response.Redirect(If(_returnUrl.StartsWith("/"), _returnUrl, "/"), False)
                Return
            End If
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title><link rel=""icon"" href=""data:,"" /></head><body><h3>Sign in (stand-in)</h3>" &
                "<form method=""post"" action=""?ReturnUrl=" & HttpUtility.HtmlAttributeEncode(HttpUtility.UrlEncode(_returnUrl)) & """>" &
                "<p>User code <input name=""UserCode"" id=""UserCode"" /></p><p>Hospital code <input name=""HoCode"" id=""HoCode"" /></p>" &
                "<p><input type=""submit"" id=""SignIn"" value=""Sign in"" /></p></form></body></html>")
        End Sub

    End Class

End Namespace
