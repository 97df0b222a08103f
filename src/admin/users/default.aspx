<%@ Page Language="VB" AutoEventWireup="false" Inherits="admin_users_default" CodeFile="~/admin/users/default.aspx.vb" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head><title>User Accounts</title></head>
<body>
    <form id="form1" runat="server">
    <div class="title">User Accounts</div>
    <asp:GridView ID="AccountsGrid" runat="server" AutoGenerateColumns="False" DataKeyNames="UserAccountID, Name">
        <Columns>
            <asp:BoundField DataField="Name" HeaderText="Name" />
            <asp:BoundField DataField="UserID" HeaderText="Login" />
            <asp:ButtonField CommandName="EmailNotifications" Text="Email Notifications" />
        </Columns>
    </asp:GridView>
    </form>
</body>
</html>
