Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    ''' <summary>The user's rights on one screen of a module.</summary>
    Public Class UserProfileDAL

        Public Function GetUserRightsByUniqueid(ByVal userCode As String, ByVal moduleCode As String, ByVal uniqueId As String, ByVal hoCode As String) As UserRightsDto
            Dim rights As New UserRightsDto
            Dim addRight As Object = SqlHelper.ExecuteScalar("SELECT sr_add FROM screen_right WHERE usc_code = @p0 AND sr_module = @p1 AND sr_uniqueid = @p2 AND mh_code = @p3", userCode, moduleCode, uniqueId, hoCode)
            ' True only when a row exists and its value reads exactly "Y". No row gives Nothing, a
            ' NULL gives DBNull whose text is empty, and "N" or "y" fail the comparison.
            rights.Add = (Not IsNothing(addRight) AndAlso addRight.ToString() = "Y")
            Return rights
        End Function
    End Class
End Namespace
