Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    Public Class UserProfileDAL
        ''' <summary>The rights a user holds on one screen (by its unique id) of a module in a hospital.</summary>
        Public Function GetUserRightsByUniqueid(ByVal userCode As String, ByVal moduleName As String, ByVal uniqueId As String, ByVal hoCode As String) As UserRightsDto
            ' When the user has no rights row, the new dto is returned with whatever defaults it
            ' holds.
            Dim rights As New UserRightsDto
            Dim dt As DataTable = DataAccess.Query("SELECT can_edit, can_delete, can_print FROM user_rights WHERE us_code = @p0 AND module = @p1 AND uniqueid = @p2 AND mh_code = @p3", userCode, moduleName, uniqueId, hoCode)
            ' Only the first row is read if several match.
            If dt.Rows.Count > 0 Then
                ' Only an exact "Y" grants a right. "y", "N" and NULL (DBNull.ToString gives "")
                ' all deny it.
                rights.Edit = dt.Rows(0)("can_edit").ToString() = "Y"
                rights.Delete = dt.Rows(0)("can_delete").ToString() = "Y"
                rights.Print = dt.Rows(0)("can_print").ToString() = "Y"
            End If
            Return rights
        End Function
    End Class
End Namespace
