' Stand-in for the sign-in of the larger program, which is not here: it takes a user code and a
' hospital code as they are, with no passwords and no user table, stores them in the session and
' sends the browser back to the page it came from.
Imports System.Web
Imports System.Web.SessionState

Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userCode As String = context.Request("UserCode")
        Dim hoCode As String = context.Request("HoCode")
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "/OP/PatientMessage.aspx")
        If String.IsNullOrEmpty(userCode) OrElse String.IsNullOrEmpty(hoCode) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
                "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """ />" &
                "<label>User code <input name=""UserCode"" /></label> <label>Hospital code <input name=""HoCode"" /></label> " &
                "<input type=""submit"" value=""Sign in"" /></form></body></html>")
            Return
        End If
        context.Session("UserCode") = userCode
        context.Session("HoCode") = hoCode
        context.Response.Redirect(returnUrl, False)
    End Sub

End Class
