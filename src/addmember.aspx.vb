' Lets a security administrator search user accounts, move chosen ones between a search-results
' list and a new-members list, and save the new members into a security group. Page_Load checks
' the session and the administrator role on every request before any button handler runs. The
' search fills the results list with users from the session's site only. Saving reads the group's
' ID and name from Session, so both must already be set before this page is used.
Imports System.Linq
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports Telerik.Web.UI
Imports System.Data
Imports System.Web.UI.HtmlControls

Partial Class admin_securitygroups_addmember
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' These checks run on every request, postbacks included.
        Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)
        litHead.Text = System.Environment.NewLine + Passwordstate.Common.ReturnCSSStyling()

        If Not Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS Security Groups") Then
            ' The True argument ends the response, so a non-administrator never reaches the click
            ' handlers, which run after Load.
            Response.Redirect("/error/nonsecurityadmin.aspx", True)
        End If

        ' The "*" default is set only on the first load, so a postback keeps whatever the user
        ' typed.
        If Page.IsPostBack = False Then

            SearchTextBox.Text = "*"
            SearchTextBox.Focus()

        End If
    End Sub


    Protected Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles SearchButton.Click
        SearchResultsListBox.Items.Clear()
        QueryUserAccounts()
    End Sub


    Protected Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Response.Redirect("viewmembers.aspx")
    End Sub


    Public Sub QueryUserAccounts()

        ' An empty search box does nothing: the results stay cleared and the status label is left
        ' unchanged.
        If SearchTextBox.Text <> "" Then

            Dim searchText As String = ""
            Dim data As New DataTable
            Dim FoundRecords As Boolean = False

            ' A "*" search becomes an empty search text; any other input is passed on unchanged.
            If SearchTextBox.Text = "*" Then
                searchText = ""
            Else
                searchText = SearchTextBox.Text
            End If

            data = Passwordstate.User.SearchForUsers(searchText, False, True)

            If data.Rows.Count = 0 Then
            Else
                For Each r As DataRow In data.Rows

                    ' Rows are compared as strings against Session("SiteID"), so users from other
                    ' sites are dropped.
                    If r("SiteID").ToString() = Session("SiteID") Then
                        FoundRecords = True

                        ' The item's text is "FirstName Surname" and its value is the UserID; the
                        ' save step sends both.
                        Dim AddedListBoxItem As New Telerik.Web.UI.RadListBoxItem(r("FirstName").ToString + " " + r("Surname").ToString, r("UserID").ToString)
                        AddedListBoxItem.ImageUrl = "~/images/useraccount_12x12.png"
                        AddedListBoxItem.ToolTip = r("FirstName").ToString + " " + r("Surname").ToString + " (" + r("UserID").ToString + ")"
                        SearchResultsListBox.Items.Add(AddedListBoxItem)

                    End If
                Next

            End If

            data.Dispose()

            ' FoundRecords is set only for listed rows, so this message shows whenever the
            ' search lists no one.
            If Not FoundRecords Then StatusLabel.Text = "Status: No user details found"

        End If

    End Sub


    Protected Sub AddUserButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddUserButton.Click

        ' Runs once for each selected result, then sorts the new-members list and clears its
        ' selection.
        For i As Integer = SearchResultsListBox.Items.Count - 1 To 0 Step -1
            If SearchResultsListBox.Items.Item(i).Selected = True Then
                NewMembersListBox.Items.Add(SearchResultsListBox.SelectedItem)
            End If
        Next

        NewMembersListBox.SortItems()
        NewMembersListBox.ClearSelection()

    End Sub


    Protected Sub RemoveUserButton_Click(sender As Object, e As EventArgs) Handles RemoveUserButton.Click

        ' Mirrors the add handler in the other direction, returning selected members to the
        ' results list.
        For i As Integer = NewMembersListBox.Items.Count - 1 To 0 Step -1
            If NewMembersListBox.Items.Item(i).Selected = True Then
                SearchResultsListBox.Items.Add(NewMembersListBox.SelectedItem)
            End If
        Next

        SearchResultsListBox.SortItems()
        SearchResultsListBox.ClearSelection()

    End Sub


    Protected Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' Every item in the new-members list is saved, whether or not it is selected;
        ' Session("SecurityGroupID") must convert with CInt.
        For i As Integer = NewMembersListBox.Items.Count - 1 To 0 Step -1
            Passwordstate.SecurityGroup.AddUserToSecurityGroup(CInt(Session("SecurityGroupID")), CStr(Session("SecurityGroupName")), NewMembersListBox.Items.Item(i).Text, NewMembersListBox.Items.Item(i).Value)
        Next
        Response.Redirect("viewmembers.aspx")

    End Sub


End Class
