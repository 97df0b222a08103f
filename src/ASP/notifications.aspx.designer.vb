Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Telerik.Web.UI

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class admin_users_notifications_aspx
        Inherits Global.admin_users_notifications

        Private Shared initialized As Boolean
        Private Shared stringResource As Object
        Private Shared fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/admin/users/notifications.aspx"
            If Not initialized Then
                stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/admin/users/notifications.aspx"
                dependencies(1) = "~/admin/users/notifications.aspx.vb"
                fileDependencies = GetWrappedFileDependencies(dependencies)
                initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        Private Function BuildHead1() As HtmlHead
            Dim head As New HtmlHead("head")
            Head1 = head
            head.ID = "Head1"
            Dim parser As IParserAccessor = head

            Dim mainStyleSheet As New HtmlLink()
            mainStyleSheet.Href = "~/App_Themes/stylesheet-8000.css"
            CType(mainStyleSheet, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(mainStyleSheet, IAttributeAccessor).SetAttribute("type", "text/css")
            parser.AddParsedSubObject(mainStyleSheet)

            Dim menuStyleSheet As New HtmlLink()
            menuStyleSheet.Href = "~/App_Themes/Menu.Metro.css"
            CType(menuStyleSheet, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(menuStyleSheet, IAttributeAccessor).SetAttribute("type", "text/css")
            parser.AddParsedSubObject(menuStyleSheet)

            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "<script type=""text/javascript"" src=""/App_JScript/jquery-1.9.1.min.js""></script>" & vbCrLf &
                "<script type=""text/javascript"" src=""/App_JScript/cs_library-8000.min.js""></script>" & vbCrLf))
            parser.AddParsedSubObject(New HtmlTitle())
            parser.AddParsedSubObject(BuildLitHead())
            parser.AddParsedSubObject(BuildStyleBlock())
            parser.AddParsedSubObject(BuildRadCodeBlock1())
            Return head
        End Function

        Private Function BuildLitHead() As Literal
            Dim headLiteral As New Literal()
            litHead = headLiteral
            headLiteral.ID = "litHead"
            Return headLiteral
        End Function

        Private Function BuildStyleBlock() As RadCodeBlock
            Dim styleBlock As New RadCodeBlock()
            styleBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderStyleBlock))
            Return styleBlock
        End Function

        Private Sub RenderStyleBlock(writer As HtmlTextWriter, parameterContainer As Control)
            Me.WriteUTF8ResourceString(writer, 0, 348, True)
            writer.Write(Telerik.Web.SkinRegistrar.GetWebResourceUrl(Me.Page, GetType(RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png"))
            Me.WriteUTF8ResourceString(writer, 348, 440, True)
        End Sub

        Private Function BuildRadCodeBlock1() As RadCodeBlock
            Dim codeBlock As New RadCodeBlock()
            RadCodeBlock1 = codeBlock
            codeBlock.ID = "RadCodeBlock1"
            Dim parser As IParserAccessor = codeBlock
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "<script type=""text/javascript"" language=""javascript"">" & vbCrLf &
                "    function onGridMenuClicked(sender, eventArgs) {" & vbCrLf &
                "        var item = eventArgs.get_item();" & vbCrLf &
                vbCrLf &
                "        // ¿ is used so we can extract multiple values" & vbCrLf &
                "        // Arg(0) = EmailTemplateID" & vbCrLf &
                vbCrLf &
                "        if (item.get_text() == 'Restore Default Template') {" & vbCrLf &
                "            var alertMessage = ""Are you sure you want to restore the default email template?"";" & vbCrLf &
                "            var proceed = confirm(alertMessage);" & vbCrLf &
                "            if (!proceed) {" & vbCrLf &
                "                eventArgs.set_cancel(true);" & vbCrLf &
                "                sender.findItemByValue(""RootMenu"").close();" & vbCrLf &
                "            }" & vbCrLf &
                "            else" & vbCrLf &
                "                displayPopupMessage('Default Template Successfully Restored');" & vbCrLf &
                "        }" & vbCrLf &
                "    }" & vbCrLf &
                vbCrLf &
                "    function confirmEnableAllNotifications() {" & vbCrLf &
                vbCrLf &
                "        if (document.getElementById('EnableAllNotificationsButton').getAttribute('disabled') == null || document.getElementById('EnableAllNotificationsButton').getAttribute('disabled') == false) {" & vbCrLf &
                "            var alertMessage = ""Are you sure you want to enable all Email Notifications?"";" & vbCrLf &
                "            var proceed = confirm(alertMessage);" & vbCrLf &
                "            if (!proceed) {" & vbCrLf &
                "                return false;" & vbCrLf &
                "            }" & vbCrLf &
                "            else" & vbCrLf &
                "                displayPopupMessage('All Email Notifications Successfully Enabled.');" & vbCrLf &
                "        }" & vbCrLf &
                "    }" & vbCrLf &
                vbCrLf &
                "    function confirmDisableAllNotifications() {" & vbCrLf &
                vbCrLf &
                "        if (document.getElementById('DisableAllNotificationsButton').getAttribute('disabled') == null || document.getElementById('DisableAllNotificationsButton').getAttribute('disabled') == false) {" & vbCrLf &
                "            var alertMessage = ""Are you sure you want to disable all Email Notifications?"";" & vbCrLf &
                "            var proceed = confirm(alertMessage);" & vbCrLf &
                "            if (!proceed) {" & vbCrLf &
                "                return false;" & vbCrLf &
                "            }" & vbCrLf &
                "            else" & vbCrLf &
                "                displayPopupMessage('All Email Notifications Successfully Disabled.');" & vbCrLf &
                "        }" & vbCrLf &
                "    }" & vbCrLf &
                "</script>" & vbCrLf))
            Return codeBlock
        End Function

        Private Function BuildRadScriptManager1() As RadScriptManager
            Dim scriptManager As New RadScriptManager()
            RadScriptManager1 = scriptManager
            scriptManager.ID = "RadScriptManager1"
            scriptManager.AsyncPostBackTimeout = 3600
            Return scriptManager
        End Function

        Private Function BuildRadAjaxManager1() As RadAjaxManager
            Dim ajaxManager As New RadAjaxManager()
            RadAjaxManager1 = ajaxManager
            ajaxManager.ApplyStyleSheetSkin(Me)
            ajaxManager.ID = "RadAjaxManager1"
            CType(ajaxManager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")

            Dim gridSetting As New AjaxSetting()
            gridSetting.AjaxControlID = "RadGrid1"
            Dim updatedGrid As New AjaxUpdatedControl()
            updatedGrid.ControlID = "RadGrid1"
            gridSetting.UpdatedControls.Add(updatedGrid)
            ajaxManager.AjaxSettings.Add(gridSetting)
            Return ajaxManager
        End Function

        Private Function BuildImage2() As WebControls.Image
            Dim titleImage As New WebControls.Image()
            Image2 = titleImage
            titleImage.ApplyStyleSheetSkin(Me)
            titleImage.ID = "Image2"
            titleImage.ImageUrl = "~/images/black-email-templates-16.png"
            titleImage.ImageAlign = ImageAlign.Baseline
            Return titleImage
        End Function

        Private Function BuildImage1() As WebControls.Image
            Dim alertImage As New WebControls.Image()
            Image1 = alertImage
            alertImage.ApplyStyleSheetSkin(Me)
            alertImage.ID = "Image1"
            alertImage.ImageUrl = "~/images/red-info-16.png"
            alertImage.ImageAlign = ImageAlign.AbsBottom
            Return alertImage
        End Function

        Private Function BuildNotificationAlert() As HtmlGenericControl
            Dim alert As New HtmlGenericControl("div")
            NotificationAlert = alert
            alert.ID = "NotificationAlert"
            alert.Visible = False
            Dim parser As IParserAccessor = alert
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(BuildImage1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        &nbsp;A Passwordstate Security Administrator have configured email notifications for this user.<br />" & vbCrLf & "    "))
            Return alert
        End Function

        Private Function BuildRadCodeBlock2() As RadCodeBlock
            Dim codeBlock As New RadCodeBlock()
            RadCodeBlock2 = codeBlock
            codeBlock.ID = "RadCodeBlock2"
            Dim parser As IParserAccessor = codeBlock
            parser.AddParsedSubObject(BuildNotificationAlert())
            codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderRadCodeBlock2))
            Return codeBlock
        End Function

        Private Sub RenderRadCodeBlock2(writer As HtmlTextWriter, parameterContainer As Control)
            writer.Write(vbCrLf & "    Please select which Email Notifications the user <strong>'")
            writer.Write(HttpUtility.HtmlEncode(Session("ForUserName")))
            writer.Write("'</strong> would like to receive from Passwordstate by selecting the appropriate option from the 'Actions' drop-down menus below." & vbCrLf & "     <br /><br />" & vbCrLf & "     ")
            parameterContainer.Controls(0).RenderControl(writer)
            writer.Write(vbCrLf & "    ")
        End Sub

        Private Function BuildActionsMenu() As RadMenu
            Dim actionsMenu As New RadMenu()
            actionsMenu.TemplateControl = Me
            actionsMenu.ApplyStyleSheetSkin(Me)
            actionsMenu.ID = "RadMenu1"
            actionsMenu.Skin = "Metro"
            CType(actionsMenu, IAttributeAccessor).SetAttribute("style", "padding-left: 15px; z-index: 10;")
            actionsMenu.OnClientItemClicking = "onGridMenuClicked"
            actionsMenu.BorderColor = System.Drawing.Color.Transparent
            actionsMenu.BackColor = System.Drawing.Color.Transparent
            actionsMenu.ForeColor = System.Drawing.Color.Transparent
            actionsMenu.ClickToOpen = True
            actionsMenu.ExpandAnimation.Duration = 1
            actionsMenu.CollapseAnimation.Duration = 1
            CType(actionsMenu, IAttributeAccessor).SetAttribute("Value", "RootMenu")

            Dim rootItem As New RadMenuItem()
            rootItem.ApplyStyleSheetSkin(Me)
            rootItem.GroupSettings.OffsetY = 2
            rootItem.GroupSettings.OffsetX = 1
            rootItem.PostBack = False
            CType(rootItem, IAttributeAccessor).SetAttribute("style", "height:18px; margin-top: -2px; cursor: pointer;")
            rootItem.ImageUrl = "~/images/action3.png"
            rootItem.HoveredImageUrl = "~/images/action3_hover.png"
            rootItem.ExpandedImageUrl = "~/images/action3_expanded.png"

            Dim toggleItem As New RadMenuItem()
            toggleItem.ApplyStyleSheetSkin(Me)
            toggleItem.FocusedCssClass = "BaseColor"
            toggleItem.Text = "Toggle status - Enabled or Disabled"
            toggleItem.ImageUrl = "~/images/black-toggle-16.png"
            CType(toggleItem, IAttributeAccessor).SetAttribute("style", "cursor: pointer;")
            rootItem.Items.Add(toggleItem)

            actionsMenu.Items.Add(rootItem)
            AddHandler actionsMenu.ItemClick, AddressOf RadMenu1_ItemClick
            Return actionsMenu
        End Function

        Private Sub BuildActionsTemplate(container As Control)
            Dim parser As IParserAccessor = container
            Dim leadingLiteral As New LiteralControl(vbCrLf & "        ")
            leadingLiteral.TemplateControl = Me
            parser.AddParsedSubObject(leadingLiteral)
            parser.AddParsedSubObject(BuildActionsMenu())
            Dim trailingLiteral As New LiteralControl(vbCrLf & "                    ")
            trailingLiteral.TemplateControl = Me
            parser.AddParsedSubObject(trailingLiteral)
        End Sub

        Private Function BuildActionsColumn() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf BuildActionsTemplate), Nothing)
            column.UniqueName = "ActionsColumn"
            column.HeaderText = "Actions"
            column.AllowFiltering = False
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Left
            column.HeaderStyle.Width = New Unit(60, UnitType.Pixel)
            column.ItemStyle.Width = New Unit(60, UnitType.Pixel)
            Return column
        End Function

        Private Sub BuildCategoryTemplate(container As Control)
            Dim categoryLiteral As New DataBoundLiteralControl(1, 1)
            categoryLiteral.TemplateControl = Me
            AddHandler categoryLiteral.DataBinding, AddressOf BindCategoryLiteral
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(categoryLiteral)
        End Sub

        Public Sub BindCategoryLiteral(sender As Object, e As EventArgs)
            Dim categoryLiteral As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            categoryLiteral.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("Category")), CultureInfo.CurrentCulture))
        End Sub

        Private Function BuildCategoryColumn() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf BuildCategoryTemplate), Nothing)
            column.UniqueName = "Category"
            column.DataField = "Category"
            column.SortExpression = "Category"
            column.HeaderText = "Category"
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Left
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Left
            Return column
        End Function

        Private Sub BuildDescriptionTemplate(container As Control)
            Dim descriptionLiteral As New DataBoundLiteralControl(1, 1)
            descriptionLiteral.TemplateControl = Me
            AddHandler descriptionLiteral.DataBinding, AddressOf BindDescriptionLiteral
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(descriptionLiteral)
        End Sub

        Public Sub BindDescriptionLiteral(sender As Object, e As EventArgs)
            Dim descriptionLiteral As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            descriptionLiteral.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("Description2")), CultureInfo.CurrentCulture))
        End Sub

        Private Function BuildDescriptionColumn() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf BuildDescriptionTemplate), Nothing)
            column.DataField = "Description2"
            column.UniqueName = "Description2"
            column.SortExpression = "Description2"
            column.HeaderText = "Description"
            column.DataType = GetType(String)
            Return column
        End Function

        Private Function BuildEnabledImage() As WebControls.Image
            Dim enabledImage As New WebControls.Image()
            enabledImage.TemplateControl = Me
            enabledImage.ApplyStyleSheetSkin(Me)
            enabledImage.ID = "EnabledImage"
            enabledImage.BorderWidth = New Unit(0, UnitType.Pixel)
            CType(enabledImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
            AddHandler enabledImage.DataBinding, AddressOf BindEnabledImage
            Return enabledImage
        End Function

        Public Sub BindEnabledImage(sender As Object, e As EventArgs)
            Dim enabledImage As WebControls.Image = CType(sender, WebControls.Image)
            Dim container As GridItem = CType(enabledImage.BindingContainer, GridItem)
            enabledImage.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "NotificationID") = "0", "/images/yes.png", "/images/no.png"), CultureInfo.CurrentCulture)
        End Sub

        Private Sub BuildEnabledTemplate(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(BuildEnabledImage())
            Dim trailingLiteral As New LiteralControl(vbCrLf & "        ")
            trailingLiteral.TemplateControl = Me
            parser.AddParsedSubObject(trailingLiteral)
        End Sub

        Private Function BuildEnabledColumn() As GridTemplateColumn
            Dim column As New GridTemplateColumn()
            column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf BuildEnabledTemplate), Nothing)
            column.DataField = "NotificationID"
            column.UniqueName = "NotificationID"
            column.HeaderText = "Enabled"
            column.DataType = GetType(String)
            column.Reorderable = False
            column.HeaderStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            column.ItemStyle.HorizontalAlign = WebControls.HorizontalAlign.Center
            Return column
        End Function

        Private Function BuildRadGrid1() As RadGrid
            Dim grid As New RadGrid()
            RadGrid1 = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "RadGrid1"
            grid.AllowPaging = True
            grid.AllowSorting = True
            grid.ShowStatusBar = True
            grid.Skin = "Metro"
            grid.AutoGenerateColumns = False
            CType(grid, IAttributeAccessor).SetAttribute("AllowColumnResize", "True")
            grid.PageSize = 10
            grid.EnableLinqExpressions = False

            Dim tableView As GridTableView = grid.MasterTableView
            tableView.DataKeyNames = New String() {"NotificationID", "Category"}
            tableView.ClientDataKeyNames = New String() {"NotificationID", "Category"}
            tableView.AllowFilteringByColumn = False
            tableView.PagerStyle.Mode = GridPagerMode.NextPrevAndNumeric
            tableView.Columns.Add(BuildActionsColumn())
            tableView.Columns.Add(BuildCategoryColumn())
            tableView.Columns.Add(BuildDescriptionColumn())
            tableView.Columns.Add(BuildEnabledColumn())

            grid.GroupingSettings.CaseSensitive = False

            grid.ClientSettings.AllowColumnsReorder = True
            grid.ClientSettings.ReorderColumnsOnClient = False
            grid.ClientSettings.ColumnsReorderMethod = GridClientSettings.GridColumnsReorderMethod.Reorder
            grid.ClientSettings.EnableRowHoverStyle = True
            grid.ClientSettings.Selecting.AllowRowSelect = False
            grid.ClientSettings.Resizing.AllowResizeToFit = True
            grid.ClientSettings.Resizing.AllowColumnResize = True
            grid.ClientSettings.Resizing.AllowRowResize = False
            grid.ClientSettings.Resizing.ResizeGridOnColumnResize = False
            grid.ClientSettings.Resizing.ClipCellContentOnResize = False
            grid.ClientSettings.Resizing.EnableRealTimeResize = False

            grid.FilterMenu.Skin = "Metro"
            grid.FilterMenu.EnableTheming = True
            grid.FilterMenu.CollapseAnimation.Type = AnimationType.OutQuint
            grid.FilterMenu.CollapseAnimation.Duration = 200
            Return grid
        End Function

        Private Function BuildReturnButton() As LinkButton
            Dim button As New LinkButton()
            ReturnButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "ReturnButton"
            button.CssClass = "stLink"
            button.CausesValidation = False
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Return to User Accounts"))
            Return button
        End Function

        Private Function BuildEnableAllNotificationsButton() As LinkButton
            Dim button As New LinkButton()
            EnableAllNotificationsButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "EnableAllNotificationsButton"
            button.CssClass = "stLink"
            button.CausesValidation = False
            button.OnClientClick = "return confirmEnableAllNotifications();"
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Enable All Notifications"))
            Return button
        End Function

        Private Function BuildDisableAllNotificationsButton() As LinkButton
            Dim button As New LinkButton()
            DisableAllNotificationsButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "DisableAllNotificationsButton"
            button.CssClass = "stLink"
            button.CausesValidation = False
            button.OnClientClick = "return confirmDisableAllNotifications();"
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl("Disable All Notifications"))
            Return button
        End Function

        Private Function BuildComboBoxItem(text As String, value As String, imageUrl As String) As RadComboBoxItem
            Dim item As New RadComboBoxItem()
            item.ApplyStyleSheetSkin(Me)
            item.Text = text
            item.Value = value
            item.ImageUrl = imageUrl
            Return item
        End Function

        Private Function BuildGridActionsComboBox() As RadComboBox
            Dim comboBox As New RadComboBox()
            GridActionsComboBox = comboBox
            comboBox.ApplyStyleSheetSkin(Me)
            comboBox.ID = "GridActionsComboBox"
            comboBox.Skin = "Metro"
            comboBox.Width = New Unit(160, UnitType.Pixel)
            comboBox.AutoPostBack = True
            comboBox.OnClientSelectedIndexChanging = "GridActionsIndexChanging"

            Dim headerItem As New RadComboBoxItem()
            headerItem.ApplyStyleSheetSkin(Me)
            headerItem.Text = "Grid Layout Actions..."
            headerItem.Font.Italic = True
            comboBox.Items.Add(headerItem)
            comboBox.Items.Add(BuildComboBoxItem("Save Grid Layout", "Save", "/images/black-save-16.png"))
            comboBox.Items.Add(BuildComboBoxItem("Reset to 10 Records", "10", "/images/black-bars-10-16.png"))
            comboBox.Items.Add(BuildComboBoxItem("Reset to 20 Records", "20", "/images/black-bars-20-16.png"))
            comboBox.Items.Add(BuildComboBoxItem("Reset to 30 Records", "30", "/images/black-bars-30-16.png"))
            comboBox.Items.Add(BuildComboBoxItem("Reset to 40 Records", "40", "/images/black-bars-40-16.png"))
            comboBox.Items.Add(BuildComboBoxItem("Reset to 50 Records", "50", "/images/black-bars-50-16.png"))
            comboBox.Items.Add(BuildComboBoxItem("Reset to All Records", "0", "/images/black-bars-all-16.png"))
            Return comboBox
        End Function

        Private Function BuildGridActions() As HtmlGenericControl
            Dim actions As New HtmlGenericControl("div")
            GridActions = actions
            actions.ID = "GridActions"
            CType(actions, IAttributeAccessor).SetAttribute("style", "display:inline;")
            Dim parser As IParserAccessor = actions
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            parser.AddParsedSubObject(BuildGridActionsComboBox())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return actions
        End Function

        Private Function BuildMainPanel() As RadAjaxPanel
            Dim panel As New RadAjaxPanel()
            MainPanel = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "MainPanel"
            panel.Width = New Unit(100, UnitType.Percentage)
            panel.Height = New Unit(100, UnitType.Percentage)
            panel.CssClass = "mainPanel"
            Dim parser As IParserAccessor = panel
            parser.AddParsedSubObject(New LiteralControl(vbCrLf &
                "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf &
                "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf &
                "     <div class=""title"">"))
            parser.AddParsedSubObject(BuildImage2())
            parser.AddParsedSubObject(New LiteralControl("&nbsp;Email Notifications</div> " & vbCrLf & "    <div class=""line"" style=""width: 190px;""></div> " & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildRadCodeBlock2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <br />" & vbCrLf & "     "))
            parser.AddParsedSubObject(BuildRadGrid1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div style=""margin-top: 8px;"">" & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildReturnButton())
            parser.AddParsedSubObject(New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "     "))
            parser.AddParsedSubObject(BuildEnableAllNotificationsButton())
            parser.AddParsedSubObject(New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "     "))
            parser.AddParsedSubObject(BuildDisableAllNotificationsButton())
            parser.AddParsedSubObject(New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildGridActions())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    </div>" & vbCrLf & "            </div>" & vbCrLf & "    "))
            Return panel
        End Function

        Private Function BuildForm1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     "))
            parser.AddParsedSubObject(BuildRadScriptManager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(BuildRadAjaxManager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        "))
            parser.AddParsedSubObject(BuildMainPanel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & "    "))
            Return form
        End Function

        Private Sub BuildControlTree(page As admin_users_notifications_aspx)
            page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            InitializeCulture()
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            parser.AddParsedSubObject(BuildHead1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildForm1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>"))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(stringResource, 0)
            BuildControlTree(Me)
            AddWrappedFileDependencies(fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1738451136
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
