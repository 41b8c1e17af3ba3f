Imports System.Web.UI

'The doctor module's master page (markup in DoctorHome.master).
Partial Public Class EMR_DoctorHome
    Inherits System.Web.UI.MasterPage

    Private Sub DoctorHome_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ServeAsAspNet4(FindControl("DoctorContentPlaceHolder"))
    End Sub

    Private Sub ServeAsAspNet4(ByVal parent As Control)
        For Each ctrl As Control In parent.Controls
            'The content controls get the client ids the pages' scripts use (DoctorContentPlaceHolder_<id>), as ASP.NET 4 renders them.
            ctrl.ClientIDMode = ClientIDMode.Predictable
            'Mono's GridView keeps the saved state of the rows it showed before (its hidden footer among them) and gives it
            'to the rows of its next binding, which then go missing; the pages bind their grids on every postback that shows them.
            If TypeOf ctrl Is WebControls.GridView Then ctrl.EnableViewState = False
            ServeAsAspNet4(ctrl)
        Next
    End Sub
End Class
