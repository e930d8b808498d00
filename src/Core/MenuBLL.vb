Namespace Cylaza.Mediware.CAS.Core
    Public Class MenuBLL

        ''' <summary>The menus of the module granted to the user.</summary>
        Public Function GetUserMenuData(ByVal HoCode As String, ByVal UserCode As String, ByVal UserName As String, ByVal ModuleCode As String, ByVal MenuType As String, ByVal MenuGroup As String) As DataTable
            ' This returns one row per menu granted in the hospital and module, with its menu_id
            ' and cmenu_uniqueid, and an empty table when there are none.
            Return DataAccess.GetTable("SELECT menu_id, cmenu_uniqueid FROM user_menus WHERE ho_code = @ho AND us_code = @us AND module = @module",
                                       "ho", HoCode, "us", UserCode, "module", ModuleCode)
        End Function

    End Class
End Namespace
