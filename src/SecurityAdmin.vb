Namespace Passwordstate

    Public Class SecurityAdmin

        ' True only where the signed-in user holds the named security-admin role.
        Public Shared Function QueryIfSecurityAdminRole(roleName As String) As Boolean
            Dim userID As String = AppData.SignedInUserID()
            For Each r As DataRow In AppData.Load().Tables("SecurityAdminRoles").Rows
                If r("UserID").ToString() = userID AndAlso r("RoleName").ToString() = roleName Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
