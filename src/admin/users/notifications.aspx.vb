' Lets a security admin view and change the email notifications of the user whose ID is held in
' Session("ForUserID"). On the first request, Page_Load checks the session, loads the saved grid
' layout and redirects anyone without the "PS User Accounts" role. It also disables the bulk
' buttons when that user has notification groups or the node is passive. RadGrid1 gets its rows
' through NeedDataSource, and ItemDataBound writes each row's IDs into its menu item for
' RadMenu1_ItemClick to read. Every change handler then calls Rebind, which raises NeedDataSource
' again.
Imports System.Web
Imports System.Web.UI
Imports Passwordstate

Partial Class admin_users_notifications
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Public Sub New()
        ' RadGrid1 exists once FrameworkInitialize has built the control tree, before Init.
        AddHandler Init, Sub() AddHandler RadGrid1.ItemDataBound, AddressOf RadGrid1_ItemDataBound
    End Sub

#Region "Page Events"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then

            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = System.Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            GridSetting.LoadGridSettings("EmailNotifications", CType(Session("ScreenResolution"), String), RadGrid1)

            If SecurityAdmin.QueryIfSecurityAdminRole("PS User Accounts") = False Then
                ' Passing True ends the response here, so nothing below runs for a user without
                ' the role.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            HttpContext.Current.Session("UserAccountHasNotificationGroups") = QueryUserHasNotificationGroups("", CType(Session("ForUserID"), String))

            If HttpContext.Current.Session("UserAccountHasNotificationGroups") = True Then
                NotificationAlert.Visible = True
                EnableAllNotificationsButton.Enabled = False
                EnableAllNotificationsButton.OnClientClick = Nothing
                EnableAllNotificationsButton.CssClass = "stLink_Disabled"

                DisableAllNotificationsButton.Enabled = False
                DisableAllNotificationsButton.OnClientClick = Nothing
                DisableAllNotificationsButton.CssClass = "stLink_Disabled"
            End If

            ' This is the same lockout as the notification-groups case, plus the grid actions box,
            ' and either condition alone is enough to apply it.
            If Session("PassiveNode") = True Then
                EnableAllNotificationsButton.Enabled = False
                EnableAllNotificationsButton.OnClientClick = Nothing
                EnableAllNotificationsButton.CssClass = "stLink_Disabled"

                DisableAllNotificationsButton.Enabled = False
                DisableAllNotificationsButton.OnClientClick = Nothing
                DisableAllNotificationsButton.CssClass = "stLink_Disabled"

                GridActionsComboBox.Enabled = False
            End If
        End If
    End Sub
#End Region

#Region "RadComboBox Events"
    Protected Sub GridActionsComboBox_SelectedIndexChanged(sender As Object, e As Telerik.Web.UI.RadComboBoxSelectedIndexChangedEventArgs) Handles GridActionsComboBox.SelectedIndexChanged
        Dim SizeToSave As String = GridActionsComboBox.SelectedValue

        ' Three cases: "0" turns paging off and saves 0, "Save" keeps and saves the current
        ' PageSize, and any other value is taken as the new size (for example "50" sets PageSize
        ' to 50 and saves 50).
        If SizeToSave = "0" Then
            RadGrid1.AllowPaging = False
        ElseIf SizeToSave = "Save" Then
            SizeToSave = CType(RadGrid1.PageSize, String)
        Else
            RadGrid1.AllowPaging = True
            RadGrid1.PageSize = CType(SizeToSave, Integer)
        End If

        GridSetting.SaveGridSettings("EmailNotifications", CType(Session("ScreenResolution"), String), RadGrid1, CType(SizeToSave, Integer))

        ' A new page size can leave the old page index past the last page, so the grid returns to
        ' the first page.
        RadGrid1.CurrentPageIndex = 0
        RadGrid1.Rebind()
        ' Putting the box back on its prompt entry means choosing the same action again still
        ' counts as a change.
        GridActionsComboBox.SelectedValue = "Grid Layout Actions..."

        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "runJavaScript", "displayPopupMessage('Grid Settings Successfully Saved.');", True)
    End Sub
#End Region

#Region "Grid Events"
    Protected Sub RadMenu1_ItemClick(sender As Object, e As Telerik.Web.UI.RadMenuEventArgs)
        ' Values(1) is the EmailTemplateID written by RadGrid1_ItemDataBound, so a value of "12¿7"
        ' toggles template 7.
        Dim Values() As String = e.Item.Value.Split("¿"c)

        ' The case matches the item's display text, so renaming that menu item in the markup stops
        ' the toggle from running.
        Select Case e.Item.Text
            Case "Toggle status - Enabled or Disabled"
                ToggleEmailNotificationStatus(Values(1), CType(Session("ForUserID"), String))
                ' Rebinding runs NeedDataSource again, so the row shows its new status.
                RadGrid1.Rebind()

        End Select
    End Sub

    Protected Sub RadGrid1_ItemDataBound(sender As Object, e As Telerik.Web.UI.GridItemEventArgs)
        ' The toggle item's Value carries the row's NotificationID and, in field 1, its EmailTemplateID.
        Dim Menu As Telerik.Web.UI.RadMenu = e.Item.FindControl("RadMenu1")
        ' Only the first child of the first top-level item receives the value, so the toggle entry
        ' must stay in that position.
        Menu.Items(0).Items(0).Value = DataBinder.Eval(e.Item.DataItem, "NotificationID") & "¿" & DataBinder.Eval(e.Item.DataItem, "EmailTemplateID")
    End Sub

    Protected Sub RadGrid1_NeedDataSource(ByVal source As Object, ByVal e As Telerik.Web.UI.GridNeedDataSourceEventArgs) Handles RadGrid1.NeedDataSource
        ' The handler that loads rows and every change handler use the same ForUserID session
        ' value, which keeps them on one user.
        RadGrid1.DataSource = QueryEmailNotifications(CType(Session("ForUserID"), String))
    End Sub
#End Region

#Region "Button Clicks"
    Protected Sub EnableAllNotificationsButton_Click(sender As Object, e As System.EventArgs) Handles EnableAllNotificationsButton.Click
        ' Page_Load disables this button when the user has notification groups or the node is
        ' passive.
        EnabledAllEmailNotifications(CType(Session("ForUserID"), String))
        RadGrid1.Rebind()
    End Sub

    Protected Sub DisableAllNotificationsButton_Click(sender As Object, e As System.EventArgs) Handles DisableAllNotificationsButton.Click
        DisableAllEmailNotifications(CType(Session("ForUserID"), String))
        RadGrid1.Rebind()
    End Sub

    Protected Sub ReturnButton_Click(sender As Object, e As System.EventArgs) Handles ReturnButton.Click
        ' The relative URL resolves against the current admin/users folder.
        Response.Redirect("default.aspx")
    End Sub
#End Region

End Class
