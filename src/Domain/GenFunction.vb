Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Helpers shared by the pages: the session check, client script, date parsing and the log file.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a request whose session holds no user code to the sign-in page, with the page to
        ''' come back to, and ends it there.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.ashx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>
        ''' Has the browser run the script when the response arrives, after a partial postback too.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, addScriptTags)
        End Sub

        ''' <summary>
        ''' True with the date when the text matches the format exactly, else False.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As DateTime, ByVal format As String) As Boolean
            Return DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        ''' <summary>
        ''' Appends a line to the site's log file, whose path is the LogFile setting.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal s1 As String, ByVal s2 As String)
            Dim path As String = Hosting.HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            File.AppendAllText(path, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & " " & s1 & " " & s2 & " " & Convert.ToString(ex) & Environment.NewLine)
        End Sub

    End Class

End Namespace
