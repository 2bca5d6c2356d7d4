<%@ Page Language="vb" AutoEventWireup="true" %>
<%-- Stand-in for the program's member list of a local security group, where "Add Members" returns.
     Like the real list page, it takes the group from its query string into the session. --%>
<script runat="server">
    Sub Page_Load(sender As Object, e As EventArgs)
        If Request.QueryString("SecurityGroupID") IsNot Nothing Then
            Session("SecurityGroupID") = Request.QueryString("SecurityGroupID")
            Session("SecurityGroupName") = Request.QueryString("SecurityGroupName")
        End If
        Passwordstate.Common.QuerySessionStatus(Request.Url.AbsolutePath)
        Dim data As New System.Data.DataSet
        data.ReadXml(Server.MapPath(System.Configuration.ConfigurationManager.AppSettings("DataFile")))
        For Each r As System.Data.DataRow In data.Tables("SecurityGroupMembers").Rows
            If r("SecurityGroupID").ToString() = CStr(Session("SecurityGroupID")) Then
                MembersLabel.Text += "<li>" + HttpUtility.HtmlEncode(r("UserID").ToString()) + "</li>"
            End If
        Next
    End Sub
</script>
<html>
<body>
    <h3>Members of '<%= HttpUtility.HtmlEncode(Session("SecurityGroupName")) %>'</h3>
    <ul><asp:Literal ID="MembersLabel" runat="server" /></ul>
    <a href="addmember.aspx">Add Members</a>
</body>
</html>
