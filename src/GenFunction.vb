Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

'General helpers shared by the site's pages.
Public Class GenFunction

    'Registers the script with the page's ScriptManager, wrapped in $(document).ready when asked.
    Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            script = "$(document).ready(function() {   " & script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(page, page.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), script, True)
    End Sub

    'Appends a dated line to the site's log file (appSettings LogFile).
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal formName As String)
        Dim path As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFile"))
        Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
        File.AppendAllText(path, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & userCode & " " & formName & " " & message & " | " & Convert.ToString(ex) & Environment.NewLine)
    End Sub

    'Parses the text in exactly the given format; says whether it could.
    Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
        Return DateTime.TryParseExact(text.Trim, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
    End Function

    Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
        Return value.ToString(format, CultureInfo.InvariantCulture)
    End Function
End Class
