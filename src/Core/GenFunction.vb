Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        Public Sub CheckSession()
            Dim objContext As System.Web.HttpContext = System.Web.HttpContext.Current
            ' When there is no "UserCode" in the session, the browser is sent to Login.aspx with
            ' the current raw URL encoded as ReturnUrl, so sign-in can come back here. The
            ' one-argument Redirect ends the response.
            If objContext.Session("UserCode") Is Nothing Then
                objContext.Response.Redirect("~/Login.aspx?ReturnUrl=" & System.Web.HttpUtility.UrlEncode(objContext.Request.RawUrl))
            End If
        End Sub

        Public Sub RunScript(ByVal page As System.Web.UI.Page, ByVal script As String, ByVal addScriptTag As Boolean)
            If addScriptTag Then
                ' When addScriptTag is true, the script is wrapped to run on jQuery's document
                ' ready. The last True passed to RegisterClientScriptBlock adds the script tags in
                ' both cases.
                script = "$(document).ready(function() {   " & script & "});"
            End If
            ' A new Guid key on each call stops two blocks from replacing each other, so several
            ' calls in one request all render.
            System.Web.UI.ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        Public Function ConvertToDate(ByVal text As String, ByRef value As DateTime, ByVal format As String) As Boolean
            ' Parsing is exact and uses the invariant culture. With the format "dd/MM/yyyy",
            ' "01/12/2026" parses but "1/12/2026" fails, and a failure sets value to
            ' DateTime.MinValue.
            Return DateTime.TryParseExact(text, format, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, value)
        End Function

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal arg3 As String, ByVal arg4 As String)
            Dim strFolder As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, System.Configuration.ConfigurationManager.AppSettings("LogFolder"))
            System.IO.Directory.CreateDirectory(strFolder)
            ' Appends a timestamp, the message and the full exception text to Error.log in the
            ' configured "LogFolder" under the app base directory. The folder is created if it is
            ' not there.
            System.IO.File.AppendAllText(System.IO.Path.Combine(strFolder, "Error.log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & vbCrLf & ex.ToString() & vbCrLf)
        End Sub
    End Class
End Namespace
