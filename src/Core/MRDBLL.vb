Namespace Cylaza.Mediware.CAS.Core
    Public Class MRDBLL

        ''' <summary>The user's rights on the menu: NADD, NEDIT, NDELETE.</summary>
        Public Function CheckMRDRights(ByVal HoCode As String, ByVal UserCode As String, ByVal ModuleCode As String, ByVal MenuId As String) As DataTable
            ' A user with no entry for the menu in that hospital and module gets an empty table.
            Return DataAccess.GetTable("SELECT nadd, nedit, ndelete FROM user_menus WHERE ho_code = @ho AND us_code = @us AND module = @module AND menu_id = @menu",
                                       "ho", HoCode, "us", UserCode, "module", ModuleCode, "menu", MenuId)
        End Function

    End Class
End Namespace
