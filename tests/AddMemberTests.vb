Imports Xunit

' One test for each job of the "Add Members" page, then the rules they rest on, all through the
' served copy of the site.
Public Class AddMemberTests

    ''' <summary>
    ''' Reads the served site's data file from disk after the request has finished; a row matches
    ''' when its column contains value as a substring, so each test keeps to its own group ID and
    ''' group name to keep its rows apart.
    ''' </summary>
    Private Shared Function SavedRows(table As String, column As String, value As String) As DataRow()
        Dim data As New DataSet
        data.ReadXml(IO.Path.Combine(Browser.SiteDir, "App_Data", "data.xml"))
        Return data.Tables(table).Rows.Cast(Of DataRow)().Where(Function(r) r(column).ToString().Contains(value)).ToArray()
    End Function

    ''' <summary>
    ''' Opened with no query: the group reaches the page only through SignedIn's visit to the member
    ''' list, and admin holds the role that jsmith lacks.
    ''' </summary>
    Private Shared Function AddMemberPage(groupID As Integer, groupName As String) As Browser
        Dim b = Browser.SignedIn("admin", groupID, groupName)
        b.Open("addmember.aspx")
        Return b
    End Function

    ' The page after a search for everyone and >> on the given users.
    Private Shared Function WithNewUsers(groupID As Integer, groupName As String, ParamArray users As String()) As Browser
        Dim b = AddMemberPage(groupID, groupName)
        b.Press("SearchButton")
        ' Selection texts become indexes in the results list of the page just returned, so the
        ' search must come first; a text not listed gives -1.
        b.Press("AddUserButton", searchSelection:=users)
        Return b
    End Function

    <Fact>
    Public Sub OpensWithTheGroupNameStylingAndFocusedSearchBox()
        Dim b = AddMemberPage(1, "R & D")
        ' The ampersand shows as &amp;, proving the group name is HTML-encoded on the page.
        Assert.Contains("<strong>'R &amp; D'</strong>", b.Html)
        Assert.Matches("<input type=""text"" value=""\*""[^>]* name=""SearchTextBox""", b.Html)
        Assert.Contains("WebForm_AutoFocus('SearchTextBox')", b.Html)
        ' Cutting the HTML at </head> makes the match fail unless the style element sits in the
        ' head.
        Assert.Matches("<style type=""text/css"">body[^<]*font-family: Verdana", b.Html.Remove(b.Html.IndexOf("</head>")))
    End Sub

    <Fact>
    Public Sub RefusesNoSessionAndUsersWithoutTheRole()
        Dim visitor As New Browser
        visitor.Open("addmember.aspx")
        ' HttpUtility.UrlEncode writes the slash as lower-case %2f.
        Assert.Equal("/logon.aspx?ReturnUrl=%2faddmember.aspx", visitor.Url.PathAndQuery)
        Dim b = Browser.SignedIn("jsmith", 1, "Admins")
        b.Open("addmember.aspx")
        Assert.Equal("/error/nonsecurityadmin.aspx", b.Url.AbsolutePath)
        ' A postback of an administrator's page is refused the same way, and saves nothing.
        Dim page = WithNewUsers(5, "Refused Group", "John Smith")
        ' The visitor, with no session, posts an administrator's page with its hidden fields.
        visitor.Html = page.Html : visitor.Url = page.Url
        visitor.Press("SaveButton")
        Assert.Equal("/logon.aspx", visitor.Url.AbsolutePath)
        b.Open("viewmembers.aspx?SecurityGroupID=5&SecurityGroupName=Refused%20Group")
        b.Html = page.Html : b.Url = page.Url
        b.Press("SaveButton")
        Assert.Equal("/error/nonsecurityadmin.aspx", b.Url.AbsolutePath)
        ' WithNewUsers itself never saves, so an empty group 5 shows that neither refused post
        ' saved.
        Assert.Empty(SavedRows("SecurityGroupMembers", "SecurityGroupID", "5"))
    End Sub

    <Fact>
    Public Sub SearchForStarListsTheEnabledUsersOfTheOwnSite()
        Dim b = AddMemberPage(1, "Admins")
        b.Press("SearchButton")
        ' Users of another site and disabled ones are left out, as the next test shows with lee
        ' and davis; the status text stays empty after the label.
        Assert.Equal({"Ada Admin", "John Smith", "Mary Jones", "Peter Brown"}, b.Items("SearchResultsListBox"))
        Assert.Equal("Status: ", b.Status())
    End Sub

    <Fact>
    Public Sub SearchMatchesTextFiltersSiteAndDisabledAndIgnoresAnEmptyBox()
        Dim b = AddMemberPage(1, "Admins")
        ' Case is ignored and surnames count too: JO finds John and Jones.
        b.Press("SearchButton", "JO")
        Assert.Equal({"John Smith", "Mary Jones"}, b.Items("SearchResultsListBox"))
        ' A user of another site is found but not listed, so no one is found.
        b.Press("SearchButton", "lee")
        Assert.Empty(b.Items("SearchResultsListBox"))
        Assert.Equal("Status: No user details found", b.Status())
        ' The only match is a disabled account.
        b.Press("SearchButton", "davis")
        Assert.Empty(b.Items("SearchResultsListBox"))
        b.Press("SearchButton", "")
        Assert.Empty(b.Items("SearchResultsListBox"))
    End Sub

    <Fact>
    Public Sub AddMovesEverySelectedResultToNewUsers()
        Dim b = WithNewUsers(1, "Admins", "Peter Brown", "John Smith")
        ' Selected as Peter then John, but listed sorted.
        Assert.Equal({"John Smith", "Peter Brown"}, b.Items("NewMembersListBox"))
        Assert.Equal({"Ada Admin", "Mary Jones"}, b.Items("SearchResultsListBox"))
    End Sub

    <Fact>
    Public Sub RemoveMovesSelectedNewUsersBack()
        Dim b = WithNewUsers(1, "Admins", "Ada Admin", "John Smith", "Mary Jones")
        b.Press("RemoveUserButton", newSelection:={"Ada Admin", "Mary Jones"})
        Assert.Equal({"John Smith"}, b.Items("NewMembersListBox"))
        ' Moved-back users rejoin the results in sorted order.
        Assert.Equal({"Ada Admin", "Mary Jones", "Peter Brown"}, b.Items("SearchResultsListBox"))
    End Sub

    <Fact>
    Public Sub SaveAddsEveryNewUserToTheGroupWithAuditLines()
        Dim b = WithNewUsers(2, "Save Group", "Mary Jones", "Peter Brown")
        b.Press("SaveButton")
        Assert.Equal("/viewmembers.aspx", b.Url.AbsolutePath)
        Assert.Contains("<li>mjones</li>", b.Html)
        ' Sorted here because the file's row order is not asserted.
        Assert.Equal({"mjones", "pbrown"}, SavedRows("SecurityGroupMembers", "SecurityGroupID", "2").Select(Function(r) r("UserID").ToString()).OrderBy(Function(id) id))
        Dim audit = SavedRows("Auditing", "Description", "'Save Group'")
        Assert.Equal(2, audit.Length)
        ' The audit line names the signed-in admin as its user, not the member added.
        Assert.Contains(audit, Function(r) r("Description").ToString().Contains("'Mary Jones' (mjones)") AndAlso r("UserID").ToString() = "admin")
    End Sub

    <Fact>
    Public Sub SavingAMemberAgainAddsNoSecondRowOrAuditLine()
        For i As Integer = 1 To 2
            ' A fresh session and page each round; the second save finds the row and
            ' AddUserToSecurityGroup returns before adding a row or an audit line.
            WithNewUsers(3, "Twice Group", "John Smith").Press("SaveButton")
        Next
        Assert.Single(SavedRows("SecurityGroupMembers", "SecurityGroupID", "3"))
        Assert.Single(SavedRows("Auditing", "Description", "'Twice Group'"))
    End Sub

    <Fact>
    Public Sub CancelReturnsAndSavesNothing()
        Dim b = WithNewUsers(4, "Cancel Group", "John Smith")
        b.Press("CancelButton")
        Assert.Equal("/viewmembers.aspx", b.Url.AbsolutePath)
        Assert.Empty(SavedRows("SecurityGroupMembers", "SecurityGroupID", "4"))
        Assert.Empty(SavedRows("Auditing", "Description", "'Cancel Group'"))
    End Sub

End Class
