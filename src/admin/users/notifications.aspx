<%@ Page Language="VB" AutoEventWireup="false" Inherits="admin_users_notifications" ViewStateEncryptionMode="Always" CodeFile="~/admin/users/notifications.aspx.vb" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
  <link href="~/App_Themes/stylesheet-8000.css" rel="stylesheet" type="text/css" />
<link href="~/App_Themes/Menu.Metro.css" rel="stylesheet" type="text/css" />
<script type="text/javascript" src="/App_JScript/jquery-1.9.1.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8000.min.js"></script>
<title></title>
<asp:Literal ID="litHead" runat="server" />
<telerik:RadCodeBlock runat="server">
        <style type="text/css">
            .RadComboBox_Metro .rcbArrowCell { Display: None !important;}
            <%= Telerik.Web.SkinRegistrar.GetWebResourceUrl(Page, GetType(Telerik.Web.UI.RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png")%>
        </style>
</telerik:RadCodeBlock>
<telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
<script type="text/javascript" language="javascript">
    function onGridMenuClicked(sender, eventArgs) {
        var item = eventArgs.get_item();

        // ¿ is used so we can extract multiple values
        // Arg(0) = EmailTemplateID

        if (item.get_text() == 'Restore Default Template') {
            var alertMessage = "Are you sure you want to restore the default email template?";
            var proceed = confirm(alertMessage);
            if (!proceed) {
                eventArgs.set_cancel(true);
                sender.findItemByValue("RootMenu").close();
            }
            else
                displayPopupMessage('Default Template Successfully Restored');
        }
    }

    function confirmEnableAllNotifications() {

        if (document.getElementById('EnableAllNotificationsButton').getAttribute('disabled') == null || document.getElementById('EnableAllNotificationsButton').getAttribute('disabled') == false) {
            var alertMessage = "Are you sure you want to enable all Email Notifications?";
            var proceed = confirm(alertMessage);
            if (!proceed) {
                return false;
            }
            else
                displayPopupMessage('All Email Notifications Successfully Enabled.');
        }
    }

    function confirmDisableAllNotifications() {

        if (document.getElementById('DisableAllNotificationsButton').getAttribute('disabled') == null || document.getElementById('DisableAllNotificationsButton').getAttribute('disabled') == false) {
            var alertMessage = "Are you sure you want to disable all Email Notifications?";
            var proceed = confirm(alertMessage);
            if (!proceed) {
                return false;
            }
            else
                displayPopupMessage('All Email Notifications Successfully Disabled.');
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
            <telerik:AjaxSetting AjaxControlID="RadGrid1">
                <UpdatedControls><telerik:AjaxUpdatedControl ControlID="RadGrid1" /></UpdatedControls>
            </telerik:AjaxSetting>
        </AjaxSettings>
    </telerik:RadAjaxManager>
    <div id="outerPageContainer" class="outerPageContainer">
        <telerik:RadAjaxPanel ID="MainPanel" runat="server" CssClass="mainPanel" Width="100%" Height="100%">
        <div id="innerPageContainer" class="innerPageContainer" style="overflow: visible;">
            <div id="paddingContainer" class="paddingContainer">
     <div class="title"><asp:Image ID="Image2" runat="server" ImageUrl="~/images/black-email-templates-16.png" ImageAlign="Baseline" />&nbsp;Email Notifications</div> 
    <div class="line" style="width: 190px;"></div> 
    <telerik:RadCodeBlock ID="RadCodeBlock2" runat="server">
    Please select which Email Notifications the user <strong>'<%=HttpUtility.HtmlEncode(Session("ForUserName"))%>'</strong> would like to receive from Passwordstate by selecting the appropriate option from the 'Actions' drop-down menus below.
     <br /><br />
     <div id="NotificationAlert" runat="server" visible="false">
        <asp:Image ID="Image1" runat="server" ImageUrl="~/images/red-info-16.png" ImageAlign="AbsBottom" />
        &nbsp;A Passwordstate Security Administrator have configured email notifications for this user.<br />
    </div>
    </telerik:RadCodeBlock>
    <br />
     <telerik:RadGrid ID="RadGrid1" runat="server" AutoGenerateColumns="False" 
                 ShowStatusBar="True" Skin="Metro"  EnableLinqExpressions="False" 
                AllowColumnResize="True"
                AllowSorting="True" AllowPaging="True" PageSize="10">
            <GroupingSettings CaseSensitive="false" />
            <ClientSettings AllowColumnsReorder="True" ReorderColumnsOnClient="False" ColumnsReorderMethod="Reorder" EnableRowHoverStyle="true" >
                <Selecting AllowRowSelect="false" />
                <Resizing 
                    AllowResizeToFit="True" AllowColumnResize="True" AllowRowResize="False" ResizeGridOnColumnResize="False" ClipCellContentOnResize="False" EnableRealTimeResize="False" />
            </ClientSettings>
            <MasterTableView DataKeyNames="NotificationID, Category" ClientDataKeyNames="NotificationID, Category" AllowFilteringByColumn="False" >
                 <PagerStyle Mode="NextPrevAndNumeric" />
                 <Columns>
                 <telerik:GridTemplateColumn HeaderText="Actions" UniqueName="ActionsColumn" AllowFiltering="False" HeaderStyle-Width="60" ItemStyle-Width="60" HeaderStyle-HorizontalAlign="Center" ItemStyle-HorizontalAlign="Left">
                    <ItemTemplate>
        <telerik:RadMenu ID="RadMenu1" runat="server" Style="padding-left: 15px; z-index: 10;" Skin="Metro"  OnClientItemClicking="onGridMenuClicked" OnItemClick="RadMenu1_ItemClick" BorderColor="Transparent" BackColor="Transparent" ForeColor="Transparent" ClickToOpen="True" ExpandAnimation-Duration="1" CollapseAnimation-Duration="1" Value="RootMenu">
                            <Items>
                                <telerik:RadMenuItem ImageUrl="~/images/action3.png" HoveredImageUrl="~/images/action3_hover.png" ExpandedImageUrl="~/images/action3_expanded.png"  PostBack="False" style="height:18px; margin-top: -2px; cursor: pointer;" >
                                    <GroupSettings OffsetX="1" OffsetY="2" />
                                    <Items>
                                        <telerik:RadMenuItem ImageUrl="~/images/black-toggle-16.png" Text="Toggle status - Enabled or Disabled" style="cursor: pointer;" FocusedCssClass="BaseColor" />
                                    </Items>
                                </telerik:RadMenuItem>
                            </Items>
                        </telerik:RadMenu>
                    </ItemTemplate>
                </telerik:GridTemplateColumn>
                <telerik:GridTemplateColumn ItemStyle-HorizontalAlign="Left" HeaderStyle-HorizontalAlign="Left" SortExpression="Category" UniqueName="Category" HeaderText="Category" DataField="Category">
                    <ItemTemplate><%#HttpUtility.HtmlEncode(Eval("Category"))%></ItemTemplate>
                </telerik:GridTemplateColumn> 
                <telerik:GridTemplateColumn SortExpression="Description2" UniqueName="Description2" HeaderText="Description" DataField="Description2" DataType="System.String">
                    <ItemTemplate><%#HttpUtility.HtmlEncode(Eval("Description2"))%></ItemTemplate>
                </telerik:GridTemplateColumn>
                <telerik:GridTemplateColumn UniqueName="NotificationID" DataField="NotificationID" Reorderable="false" HeaderText="Enabled" HeaderStyle-HorizontalAlign="Center" ItemStyle-HorizontalAlign="Center" DataType="System.String">
                    <ItemTemplate><asp:Image ID="EnabledImage" runat="server" ImageUrl='<%# IIf(DataBinder.Eval(Container.DataItem, "NotificationID") = "0", "/images/yes.png", "/images/no.png") %>' BorderWidth="0" style="vertical-align: middle;" />
        </ItemTemplate> 
                </telerik:GridTemplateColumn> 
                </Columns>
            </MasterTableView>
            <FilterMenu skin="Metro" EnableTheming="true">
                <CollapseAnimation Duration="200" Type="OutQuint" ></CollapseAnimation>
            </FilterMenu>
    </telerik:RadGrid>
    <div style="margin-top: 8px;">
    <asp:LinkButton ID="ReturnButton" runat="server" CssClass="stLink" CausesValidation="False">Return to User Accounts</asp:LinkButton>&nbsp;|&nbsp;
     <asp:LinkButton ID="EnableAllNotificationsButton" runat="server" CssClass="stLink" CausesValidation="False" OnClientClick="return confirmEnableAllNotifications();">Enable All Notifications</asp:LinkButton>&nbsp;|&nbsp;
     <asp:LinkButton ID="DisableAllNotificationsButton" runat="server" CssClass="stLink" CausesValidation="False" OnClientClick="return confirmDisableAllNotifications();">Disable All Notifications</asp:LinkButton>&nbsp;|&nbsp;
    <div id="GridActions" style="display:inline;" runat="server">
        <telerik:RadComboBox ID="GridActionsComboBox" runat="server" Skin="Metro" OnClientSelectedIndexChanging="GridActionsIndexChanging" AutoPostBack="True" Width="160px">
            <Items>
                <telerik:RadComboBoxItem runat="server" Text="Grid Layout Actions..." Font-Italic="true" />
                <telerik:RadComboBoxItem runat="server" Text="Save Grid Layout" Value="Save" ImageUrl="/images/black-save-16.png" />
                <telerik:RadComboBoxItem runat="server" Text="Reset to 10 Records" Value="10" ImageUrl="/images/black-bars-10-16.png" />
                <telerik:RadComboBoxItem runat="server" Text="Reset to 20 Records" Value="20" ImageUrl="/images/black-bars-20-16.png" />
                <telerik:RadComboBoxItem runat="server" Text="Reset to 30 Records" Value="30" ImageUrl="/images/black-bars-30-16.png" />
                <telerik:RadComboBoxItem runat="server" Text="Reset to 40 Records" Value="40" ImageUrl="/images/black-bars-40-16.png" />
                <telerik:RadComboBoxItem runat="server" Text="Reset to 50 Records" Value="50" ImageUrl="/images/black-bars-50-16.png" />
                <telerik:RadComboBoxItem runat="server" Text="Reset to All Records" Value="0" ImageUrl="/images/black-bars-all-16.png" />
            </Items>
        </telerik:RadComboBox>
    </div>
    </div>
    </div>
            </div>
    </telerik:RadAjaxPanel>
    </div>
    
    </form>
</body>
</html>
