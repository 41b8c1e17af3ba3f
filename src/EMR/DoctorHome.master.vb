Imports System.Web.UI

'The doctor module's master page (markup in DoctorHome.master).
Partial Public Class EMR_DoctorHome
    Inherits System.Web.UI.MasterPage

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        'The content controls get the client ids the pages' scripts use (DoctorContentPlaceHolder_<id>), as ASP.NET 4 renders them.
        SetPredictable(FindControl("DoctorContentPlaceHolder"))
    End Sub

    Private Sub SetPredictable(ByVal parent As Control)
        For Each ctrl As Control In parent.Controls
            ctrl.ClientIDMode = ClientIDMode.Predictable
            SetPredictable(ctrl)
        Next
    End Sub
End Class
