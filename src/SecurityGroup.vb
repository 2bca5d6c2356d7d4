Namespace Passwordstate

    Public Class SecurityGroup

        ' Makes the user a member of the group, once, with an audit line naming the user, the
        ' group, the signed-in user and the time.
        Public Shared Sub AddUserToSecurityGroup(securityGroupID As Integer, securityGroupName As String, userName As String, userID As String)
            SyncLock AppData.FileLock
                Dim data As DataSet = AppData.Load()
                Dim members As DataTable = data.Tables("SecurityGroupMembers")
                For Each r As DataRow In members.Rows
                    If CInt(r("SecurityGroupID")) = securityGroupID AndAlso r("UserID").ToString() = userID Then Return
                Next
                members.Rows.Add(securityGroupID, userID)
                data.Tables("Auditing").Rows.Add(DateTime.Now, AppData.SignedInUserID(),
                    "Added user '" + userName + "' (" + userID + ") to Local Security Group '" + securityGroupName + "'")
                AppData.Save(data)
            End SyncLock
        End Sub

    End Class

End Namespace
