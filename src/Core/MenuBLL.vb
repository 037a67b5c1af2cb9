Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    Public Class MenuBLL
        ' The rights (CMENU_UNIQUEID) that the user holds in the hospital's module.
        Public Function GetUserMenuData(hoCode As String, userCode As String, userName As String, moduleCode As String, menuType As String, menuId As String) As DataTable
            Return New ClassDbFunctions().GetDataTable("SELECT cmenu_uniqueid FROM user_menu WHERE ho_code = @p0 AND usc_code = @p1 AND module = @p2", hoCode, userCode, moduleCode)
        End Function
    End Class
End Namespace
