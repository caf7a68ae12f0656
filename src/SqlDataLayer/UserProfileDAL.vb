Namespace Cylaza.Mediware.CAS.SqlDataLayer

    Public Class UserProfileDAL

        ''' <summary>The add, edit and delete rights of a user on one screen of a module; none when no row is held.</summary>
        Public Function GetUserRightsByUniqueid(ByVal usercode As String, ByVal moduleCode As String, ByVal screen As String, ByVal mhcode As String) As UserRightsDto
            Dim rights As New UserRightsDto
            Dim dt As DataTable = GlobalProc.ExecuteDataTable("SELECT urc_add, urc_edit, urc_delete FROM userrights WHERE us_code = @p0 AND urc_module = @p1 AND urc_screen = @p2 AND mh_code = @p3", usercode, moduleCode, screen, mhcode)
            If dt.Rows.Count > 0 Then
                rights.Add = dt.Rows(0)("urc_add").ToString() = "Y"
                rights.Edit = dt.Rows(0)("urc_edit").ToString() = "Y"
                rights.Delete = dt.Rows(0)("urc_delete").ToString() = "Y"
            End If
            Return rights
        End Function

    End Class

End Namespace
