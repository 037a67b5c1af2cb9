' Stand-in for the hospital system's sign-in page, which is not part of this project. It signs in whoever is
' named on its form, with no password, by setting the session values the pages read (HoCode, UserCode, UserName),
' and goes back to ReturnUrl. Served by the site itself at Login.aspx, so that the session is the page's.
Public Class SignInStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "")
        If context.Request.HttpMethod = "POST" Then
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("UserName") = context.Request.Form("UserName")
            If returnUrl.StartsWith("/") Then
                context.Response.Redirect(returnUrl, False)
                Return
            End If
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h3>Sign in (stand-in)</h3>" &
            If(context.Session("UserCode") Is Nothing, "", "<p>Signed in as " & HttpUtility.HtmlEncode(context.Session("UserName")) & "</p>") &
            "<form method=""post""><input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """/>" &
            "<p>Hospital <input name=""HoCode"" value=""H01""/></p><p>User code <input name=""UserCode"" value=""ADMIN""/></p>" &
            "<p>User name <input name=""UserName"" value=""Asha Admin""/></p><p><input type=""submit"" value=""Sign in""/></p></form></body></html>")
    End Sub
End Class
