<%@ Page Language="vb" AutoEventWireup="false" %>
<%-- Stand-in for the program's sign-in, which is not rebuilt here: any user ID in the data signs
     in, with no password, and goes back to the page it came from. --%>
<script runat="server">
    Sub SignInButton_Click(sender As Object, e As EventArgs)
        For Each r As System.Data.DataRow In Passwordstate.User.SearchForUsers(UserIDTextBox.Text, True, False).Rows
            If String.Equals(r("UserID").ToString(), UserIDTextBox.Text, StringComparison.OrdinalIgnoreCase) Then
                Session("UserID") = r("UserID").ToString()
                Session("SiteID") = r("SiteID").ToString()
                Response.Redirect(If(Request.QueryString("ReturnUrl"), "/viewmembers.aspx"))
            End If
        Next
        MessageLabel.Text = "No user with that user ID."
    End Sub
</script>
<html>
<body>
    <form id="form1" runat="server">
        User ID: <asp:TextBox ID="UserIDTextBox" runat="server" />
        <asp:Button ID="SignInButton" runat="server" Text="Sign in" OnClick="SignInButton_Click" />
        <asp:Label ID="MessageLabel" runat="server" />
    </form>
</body>
</html>
