'The site's error page (markup in ErrorForm.aspx): shows the Message it is given.
Partial Public Class ErrorForm
    Inherits System.Web.UI.Page
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblMessage.Text = Server.HtmlEncode(Request("Message"))
    End Sub
End Class
