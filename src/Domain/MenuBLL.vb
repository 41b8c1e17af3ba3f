Namespace Cylaza.Mediware.CAS.Domain

    Public Class MenuBLL

        'The menu rights (CMENU_UNIQUEID) the user holds in that hospital and module.
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal menuParent As String) As DataTable
            Return GetTable("SELECT cmenu_uniqueid AS ""CMENU_UNIQUEID"" FROM usermenurights WHERE ho_code = @p0 AND user_code = @p1 AND module_code = @p2", hoCode, userCode, moduleCode)
        End Function
    End Class
End Namespace
