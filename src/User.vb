Namespace Passwordstate

    Public Class User

        ' The users whose user ID, first name or surname holds searchText (equals it, where
        ' exactMatch), ignoring case; an empty text matches every user. enabledOnly leaves out
        ' disabled accounts.
        Public Shared Function SearchForUsers(searchText As String, exactMatch As Boolean, enabledOnly As Boolean) As DataTable
            Dim users As DataTable = AppData.Load().Tables("Users")
            Dim found As DataTable = users.Clone()
            For Each r As DataRow In users.Rows
                If enabledOnly AndAlso Not CBool(r("Enabled")) Then Continue For
                For Each column As String In {"UserID", "FirstName", "Surname"}
                    Dim text As String = r(column).ToString()
                    If searchText = "" OrElse If(exactMatch, String.Equals(text, searchText, StringComparison.OrdinalIgnoreCase),
                                                 text.IndexOf(searchText, StringComparison.OrdinalIgnoreCase) >= 0) Then
                        found.ImportRow(r)
                        Exit For
                    End If
                Next
            Next
            Return found
        End Function

    End Class

End Namespace
