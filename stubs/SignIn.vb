Imports System.Web
Imports System.Web.SessionState

'Stand-in for the hospital's sign-in, which this project doesn't hold. Served at /SignIn.aspx (web.config):
'puts the user it is given (UserCode, UserName, HoCode, DoCode) into the session and goes on to the Patient Search page.
Public Class SignInStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        For Each key As String In {"UserCode", "UserName", "HoCode", "DoCode"}
            context.Session(key) = context.Request(key)
        Next
        context.Response.Redirect("EMR/PatientSearch.aspx")
    End Sub
End Class
