' Reads the menu identifiers a user has in one module of a hospital.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class MenuBLL

        Public Function GetUserMenuData(ByVal mhcode As String, ByVal usercode As String, ByVal username As String, ByVal moduleCode As String, ByVal menuType As String, ByVal parent As String) As DataTable
            Return Query("SELECT cmenu_uniqueid FROM usermenu WHERE mh_code = @p0 AND us_code = @p1 AND cmenu_module = @p2", mhcode, usercode, moduleCode)
        End Function

    End Class

End Namespace
