Imports System.Data
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>The menu rights a user holds.</summary>
    Public Class MenuBLL

        ''' <summary>CMENU_UNIQUEID of the rights of that type the user holds in the module.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal filter As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT cmenu_uniqueid FROM menu_right WHERE mh_code = @p0 AND usc_code = @p1 AND cmenu_module = @p2 AND cmenu_type = @p3", hoCode, userCode, moduleCode, menuType)
        End Function
    End Class
End Namespace
