Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Session check, page scripts, the error log and date conversions.</summary>
    Public Class GenFunction

        ''' <summary>Without a signed-in user the request ends at the sign-in page.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If IsNothing(context.Session("UserCode")) Then
                context.Response.Redirect("~/Login.aspx", True)
            End If
        End Sub

        ''' <summary>
        ''' The browser runs the script once the page has loaded, after a full load and after a
        ''' partial update alike. The script is its own key, and ends with its own semicolon, so
        ''' that the different scripts of one request all run.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTags As Boolean = True)
            ScriptManager.RegisterStartupScript(page, page.GetType(), script, script & ";", addScriptTags)
        End Sub

        ''' <summary>Appends a dated line to the day's log file in the LogFolder setting's folder.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, Optional ByVal moduleName As String = "", Optional ByVal userCode As String = "")
            Dim folder As String = ConfigurationManager.AppSettings("LogFolder")
            If folder.StartsWith("~") Then folder = HostingEnvironment.MapPath(folder)
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog_" & DateTime.Now.ToString("yyyyMMdd") & ".txt"),
                               DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " | " & moduleName & " | " & userCode & " | " & message & " | " & ex.ToString() & Environment.NewLine)
        End Sub

        ''' <summary>Parses the text in exactly that format; False when it does not fit.</summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As DateTime, ByVal format As String) As Boolean
            Return DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        Public Function GetDateString(ByVal value As DateTime, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
