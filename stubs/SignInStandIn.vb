' Stand-in for the hospital system's sign-in, which is not part of this page and is not rebuilt.
' A plain form takes a user code, an outlet code and an HO code (no password), puts them into the
' session as the sign-in does, and returns to the page that sent the user here.
Public Class SignInStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = context.Request.QueryString("ReturnUrl")
        If context.Request.HttpMethod = "POST" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("OutletCode") = context.Request.Form("OutletCode")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Response.Redirect(If(String.IsNullOrEmpty(returnUrl), "~/", returnUrl))
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
            "<p>User code <input name=""UserCode"" /></p><p>Outlet code <input name=""OutletCode"" /></p>" &
            "<p>HO code <input name=""HoCode"" /></p><p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
    End Sub
End Class
