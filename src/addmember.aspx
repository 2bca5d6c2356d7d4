<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="addmember.aspx.vb" Inherits="admin_securitygroups_addmember" %>

<%@ Register Assembly="Telerik.Web.UI" Namespace="Telerik.Web.UI" TagPrefix="telerik" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">

    <style type="text/css">
        .loadingImage {
            float: left;
            padding-top: 5px;
            padding-left: 5px;
        }

        .style1 {
            height: 25px;
            width: 25px;
        }
    </style>
    <link href="~/App_Themes/stylesheet-8000.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="/App_JScript/jquery-1.9.1.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8000.min.js"></script>
    <title></title>

    <asp:Literal ID="litHead" runat="server" />

    <telerik:RadCodeBlock ID="RadCodeBlock2" runat="server">
        <script type="text/javascript">
            function showLoadingPanel(sender, eventArgs) {
                var RadAjaxLoadingPanel1 = document.getElementById("RadAjaxLoadingPanel1").style;
                var RadAjaxLoadingPanel2 = document.getElementById("RadAjaxLoadingPanel2").style;

                var radio = document.getElementsByName("SearchForRadioButton");

                for (var j = 0; j < radio.length; j++) {

                    if (radio[j].checked)
                        if (radio[j].value == 'User') {
                            RadAjaxLoadingPanel1.visibility = 'hidden';
                            RadAjaxLoadingPanel2.visibility = 'visible';
                        }
                        else {
                            RadAjaxLoadingPanel2.visibility = 'hidden';
                            RadAjaxLoadingPanel1.visibility = 'visible';
                        }
                }
            }

        </script>
    </telerik:RadCodeBlock>
</head>
<body>
    <form id="form1" runat="server">
        <telerik:RadScriptManager ID="RadScriptManager1" runat="server" AsyncPostBackTimeout="3600"></telerik:RadScriptManager>
        <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" AsyncPostBackTimeout="3600">
            <AjaxSettings>
                <telerik:AjaxSetting AjaxControlID="SearchButton">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="MainPanel" />
                    </UpdatedControls>
                </telerik:AjaxSetting>
                <telerik:AjaxSetting AjaxControlID="AddUserButton">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="RadAjaxPanel1" />
                        <telerik:AjaxUpdatedControl ControlID="RadAjaxPanel2" />
                    </UpdatedControls>
                </telerik:AjaxSetting>
                <telerik:AjaxSetting AjaxControlID="SearchResultsListBox">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="AddUserButton" />
                    </UpdatedControls>
                </telerik:AjaxSetting>
                <telerik:AjaxSetting AjaxControlID="RemoveUserButton">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="RadAjaxPanel1" />
                        <telerik:AjaxUpdatedControl ControlID="RadAjaxPanel2" />
                    </UpdatedControls>
                </telerik:AjaxSetting>
            </AjaxSettings>
        </telerik:RadAjaxManager>
        <div id="outerPageContainer" class="outerPageContainer">
            <telerik:RadAjaxPanel ID="MainPanel" runat="server" Width="100%" Height="100%" CssClass="mainPanel">
                <div id="innerPageContainer" class="innerPageContainer" style="overflow: visible;">
                    <div id="paddingContainer" class="paddingContainer">
                        <div class="title">
                            <asp:Image ID="Image2" runat="server" ImageUrl="~/images/black-user-accounts-16.png" ImageAlign="Baseline" />&nbsp;&nbsp;Add Members</div>
                        <div class="line" style="width: 180px;"></div>

                        <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
                            To add members to the Local Security Group <strong>'<%=HttpUtility.HtmlEncode(Session("SecurityGroupName"))%>'</strong>, simply search for the required users and add as appropriate.
        <br />
                            <br />
                            <br />
                        </telerik:RadCodeBlock>

                        <telerik:RadTabStrip runat="server" ID="RadTabStrip1" SelectedIndex="0"
                            MultiPageID="RadMultiPage1" Skin="Metro" CausesValidation="false" Orientation="HorizontalTop" Width="647px">
                            <Tabs>
                                <telerik:RadTab Text="Security Group Members"></telerik:RadTab>
                            </Tabs>
                        </telerik:RadTabStrip>
                        <!-- no spaces between the tabstrip and multipage, in order to remove unnecessary whitespace -->
                        <telerik:RadMultiPage ID="RadMultiPage1" runat="server" CssClass="multiPage" SelectedIndex="0"
                            Width="645px">

                            <!-- Beginning of Security Group Tab -->
                            <telerik:RadPageView ID="SecurityGroupDetailsPage" runat="server">
                                <div style="padding: 15px;">
                                    Please add members to the Local Security Group as appropriate.
            <br />
                                    <br />

                                    <table cellpadding="0" cellspacing="0" style="width: 100%; height: 100%;">
                                        <tr>
                                            <td>
                                                <table cellpadding="0" cellspacing="0">
                                                    <tr>
                                                        <td>
                                                            <table cellpadding="0" cellspacing="0">
                                                                <tr>
                                                                    <td style="width: 75px;" valign="middle">
                                                                        <asp:Label ID="Label9" runat="server" Text="Search :"></asp:Label>&nbsp;</td>
                                                                    <td>
                                                                        <asp:TextBox ID="SearchTextBox" runat="server" Width="250px" MaxLength="50" onkeydown="if (event.keyCode == 13) { document.getElementById('SearchButton').click(); return false; }" /></td>
                                                                    <td>&nbsp;<asp:ImageButton ID="SearchButton" runat="server" ImageUrl="/images/search.gif" OnClientClick="showLoadingPanel(this);" /></td>
                                                                </tr>
                                                            </table>
                                                        </td>
                                                    </tr>
                                                    <tr>
                                                        <td>
                                                            <br />
                                                            <table>
                                                                <tr>
                                                                    <td style="vertical-align: top;"><b>Search Results</b>
                                                                        <telerik:RadAjaxPanel ID="RadAjaxPanel1" runat="server">
                                                                            <telerik:RadListBox ID="SearchResultsListBox" runat="server" Height="415px" Width="280px" Skin="Metro"
                                                                                SelectionMode="Multiple" Sort="Ascending">
                                                                            </telerik:RadListBox>
                                                                        </telerik:RadAjaxPanel>
                                                                    </td>
                                                                    <td style="vertical-align: top;">
                                                                        <table style="border-width: 0px; vertical-align: top;" border="0px" cellpadding="0px" cellspacing="0px">
                                                                            <tr>
                                                                                <td style="height: 18px; width: 20px; vertical-align: top;"></td>
                                                                                <td>&nbsp;</td>
                                                                                <td style="height: 18px; width: 125px; vertical-align: top;"><b>New Users to Add</b></td>
                                                                            </tr>
                                                                            <tr>
                                                                                <td style="width: 20px;">
                                                                                    <div style="text-align: center;">
                                                                                        <telerik:RadButton ID="AddUserButton" runat="server" Width="24px" Height="24px" Skin="Metro" Text=">>" Enabled="true" Style="margin-bottom: 5px; padding-left: 2px;" />
                                                                                        <br />
                                                                                        <telerik:RadButton ID="RemoveUserButton" runat="server" Width="24px" Height="24px" Skin="Metro" Text="<<" Style="margin-bottom: 5px; padding-left: 2px;" />
                                                                                    </div>
                                                                                </td>
                                                                                <td>&nbsp;</td>
                                                                                <td style="vertical-align: top;">
                                                                                    <telerik:RadAjaxPanel ID="RadAjaxPanel2" runat="server">
                                                                                        <telerik:RadListBox ID="NewMembersListBox" runat="server" Height="415px" Width="280px" Skin="Metro"
                                                                                            SelectionMode="Multiple" Sort="Ascending">
                                                                                        </telerik:RadListBox>
                                                                                    </telerik:RadAjaxPanel>
                                                                                </td>
                                                                            </tr>
                                                                        </table>
                                                                    </td>
                                                                </tr>
                                                            </table>
                                                        </td>
                                                    </tr>
                                                </table>
                                            </td>
                                        </tr>
                                    </table>
                                </div>
                            </telerik:RadPageView>
                            <!-- End of Security Group Tab -->

                        </telerik:RadMultiPage>

                        <table style="width: 649px; padding-top: 8px;">
                            <tr>
                                <td>
                                    <div style="text-align: left">
                                        <asp:Label ID="StatusLabel" runat="server" Text="Status: "></asp:Label></div>
                                </td>
                                <td>
                                    <div style="text-align: right">
                                        <asp:LinkButton ID="SaveButton" runat="server" CssClass="stLink2">Save</asp:LinkButton>
                                        <asp:LinkButton ID="CancelButton" runat="server" CssClass="stLink2" CausesValidation="false">Cancel</asp:LinkButton>
                                    </div>
                                </td>
                            </tr>
                        </table>

                        <telerik:RadAjaxLoadingPanel ID="RadAjaxLoadingPanel1" runat="server"
                            Width="220px" Height="300px">
                            <asp:Image ID="loadingImage1" runat="server" ImageUrl="~/images/loading.gif" CssClass="loadingImage" />
                        </telerik:RadAjaxLoadingPanel>
                        <telerik:RadAjaxLoadingPanel ID="RadAjaxLoadingPanel2" runat="server"
                            Width="220px" Height="300px">
                            <asp:Image ID="loadingImage2" runat="server" ImageUrl="~/images/loading.gif" CssClass="loadingImage" />
                        </telerik:RadAjaxLoadingPanel>
                    </div>
                </div>
            </telerik:RadAjaxPanel>
        </div>
    </form>
</body>
</html>
