Imports System.Globalization
Imports System.IO
Imports System.Web.Hosting

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Helpers shared by the pages; the class keeps no state, so each member works on its own.
    ''' </summary>
    Public Class GenFunction

        ' A request without a signed-in user goes to the sign-in page, which brings the user back.
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                ' RawUrl keeps the path and the query, so signing in returns to the same request;
                ' passing True ends the response here.
                context.Response.Redirect(VirtualPathUtility.ToAbsolute("~/Login.aspx") & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ' Appends the message and the exception to Logs/ErrorLog.txt of the site.
        Public Sub AddToLogFile(message As String, ex As Exception)
            ' MapPath needs a hosted site, so elsewhere, as under a test runner, Logs is placed
            ' under the application's base directory.
            Dim folder As String = If(HostingEnvironment.IsHosted, HostingEnvironment.MapPath("~/Logs"), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs"))
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & Environment.NewLine & ex.ToString() & Environment.NewLine)
        End Sub

        Public Function ConvertToDate(text As String, ByRef result As Date, format As String) As Boolean
            ' Returns False unless text matches format exactly in the invariant culture, and
            ' result is then Date.MinValue.
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        Public Sub RunScript(page As Page, script As String)
            ' The key joins the current second with a random value, so scripts registered in one
            ' request rarely share a key.
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), script, True)
        End Sub
    End Class
End Namespace
