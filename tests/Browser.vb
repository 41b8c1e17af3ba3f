Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web

'A browser's side of the served site: its cookies, the page it shows, and posts of that page's own form,
'full or partial (UpdatePanel) postbacks, as __doPostBack sends them.
Public Class Browser
    ''' <summary>
    ''' Base address from appSettings SiteUrl; Open prefixes it to every path.
    ''' </summary>
    Public Shared ReadOnly Site As String = ConfigurationManager.AppSettings("SiteUrl")
    ''' <summary>
    ''' UniqueID prefix of controls inside the master's content placeholder; event targets and
    ''' posted field names are given without it.
    ''' </summary>
    Private Const Prefix As String = "ctl00$DoctorContentPlaceHolder$"
    ''' <summary>
    ''' One container for all requests, so the session cookie set during SignIn travels with the
    ''' later ones.
    ''' </summary>
    Private ReadOnly Cookies As New CookieContainer
    ''' <summary>
    ''' Url and Html describe the last response, and Post reads the form from them, so a post needs
    ''' a page loaded by an earlier request.
    ''' </summary>
    Public Url As String
    Public Html As String

    Public Function Open(ByVal path As String) As String
        Return Send(Site & path, Nothing, False)
    End Function

    Public Function SignIn(ByVal userCode As String, ByVal doCode As String) As String
        Return Open("/SignIn.aspx?UserCode=" & userCode & "&UserName=Doctor&HoCode=H1&DoCode=" & doCode)
    End Function

    'Posts the form back with the event target (a control of the page) and the fields given as "name=value".
    Public Function PostBack(ByVal target As String, ByVal argument As String, ByVal ParamArray fields() As String) As String
        Return Post(target, argument, False, fields)
    End Function

    Public Function AsyncPostBack(ByVal target As String, ByVal ParamArray fields() As String) As String
        Return Post(target, "", True, fields)
    End Function

    Private Function Post(ByVal target As String, ByVal argument As String, ByVal async As Boolean, ByVal fields() As String) As String
        Dim form = HttpUtility.ParseQueryString("")
        ' Copies every hidden input, view state and event validation among them, so the server
        ' takes the postback as coming from this page.
        For Each input As Match In Regex.Matches(Html, "<input[^>]*type=""hidden""[^>]*>")
            Dim name As Match = Regex.Match(input.Value, "name=""([^""]*)""")
            If name.Success Then form(name.Groups(1).Value) = HttpUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
        Next
        form("__EVENTTARGET") = Prefix & target
        form("__EVENTARGUMENT") = argument
        For Each field As String In fields
            ' The name is what precedes the first =, the value everything after it, so values may
            ' themselves contain =.
            form(Prefix & field.Split("="c)(0)) = field.Substring(field.IndexOf("="c) + 1)
        Next
        If async Then
            ' The ScriptManager field "panel|control" names UpdatePanel1 and the trigger; with
            ' __ASYNCPOST and the X-MicrosoftAjax header the server answers with a partial-update
            ' delta instead of a whole page.
            form("ctl00$ScriptManager1") = Prefix & "UpdatePanel1|" & Prefix & target
            form("__ASYNCPOST") = "true"
        End If
        Dim action As String = HttpUtility.HtmlDecode(Regex.Match(Html, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        ' The form's action is resolved against the current Url, so a relative action works.
        Return Send(New Uri(New Uri(Url), action).ToString, form.ToString, async)
    End Function

    Private Function Send(ByVal address As String, ByVal body As String, ByVal async As Boolean) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(address), HttpWebRequest)
        request.CookieContainer = Cookies
        If async Then request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream)
                writer.Write(body)
            End Using
        End If
        ' HttpWebRequest follows redirects, so Url is the final address, which the error-page
        ' checks rely on; an error status throws WebException.
        Using response As HttpWebResponse = CType(request.GetResponse, HttpWebResponse), reader As New StreamReader(response.GetResponseStream)
            Url = response.ResponseUri.ToString
            Html = reader.ReadToEnd
        End Using
        Return Html
    End Function

    'The rows of a grid of the page, as text: tags left out, white space folded.
    Public Function Rows(ByVal grid As String) As String()
        ' Lazy match up to the first </table> after the grid's client id; every tr counts, the
        ' header included, and a grid absent from the page yields no rows.
        Dim table As Match = Regex.Match(Html, "id=""DoctorContentPlaceHolder_" & grid & """.*?</table>", RegexOptions.Singleline)
        Return Regex.Matches(table.Value, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match).
            Select(Function(r) Regex.Replace(Regex.Replace(r.Groups(1).Value, "<[^>]*>", " "), "\s+", " ").Trim).ToArray
    End Function
End Class
