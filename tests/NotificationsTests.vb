Imports Xunit

''' <summary>What the notifications page does, each through the site as a browser uses it.</summary>
Public Class NotificationsTests
    Implements IClassFixture(Of Site)

    Private Const Page = "/admin/users/notifications.aspx"
    Private ReadOnly Browser As Browser

    Public Sub New(site As Site)
        Browser = New Browser(site)
    End Sub

    ''' <summary>
    ''' Signs in with the given login and resolution and returns the shared Browser so calls can
    ''' chain. The resolution is what a saved grid size is looked up by.
    ''' </summary>
    Private Function SignedIn(Optional login As String = "admin", Optional screenResolution As String = "1920x1080") As Browser
        Browser.SignIn(login, screenResolution)
        Return Browser
    End Function

    ''' <summary>
    ''' The third cell of each row holds the yes or no that the tests compare to tell whether a
    ''' notification is on.
    ''' </summary>
    Private Shared Function Images(rows As List(Of String())) As String()
        Return rows.Select(Function(row) row(2)).ToArray()
    End Function

    <Fact>
    Sub ShowsTheUsersNotifications()
        Dim Html = SignedIn().OpenNotifications("Jane Doe")
        Assert.Contains("the user <strong>'Jane Doe'</strong>", Html)
        Dim Rows = Browser.Rows()
        ' Ten rows are the grid's first page. They come in Category then Description order, so a
        ' change to that order or to the seed moves these rows.
        Assert.Equal(10, Rows.Count)
        Assert.Equal({"Authentication", "Account locked out after failed sign-in attempts", "yes"}, Rows(0))
        Assert.Equal({"Authentication", "Sign-in from a new location", "no"}, Rows(1))
        Dim Head = Html.Substring(0, Html.IndexOf("</head>"))
        ' The theme colour comes from SystemSettings through ReturnCSSStyling and must sit inside
        ' the head.
        Assert.Contains(".BaseColor { background-color: #1b6ec2;", Head)
        Assert.Contains(".RadComboBox_Metro .rcbArrowCell { Display: None !important;}", Head)
    End Sub

    <Fact>
    Sub TogglesOneNotification()
        SignedIn().OpenNotifications("Amy Chen")
        ' By RadMenu's postback path, "0:0" is the first child of the first item in the menu of
        ' the second row, Item1. The first post blocks that notification, and the second, finding
        ' the block, deletes it.
        Browser.PostBack("RadGrid1$Item1$RadMenu1", "0:0")
        Dim Expected = Enumerable.Repeat("yes", 10).ToArray()
        Expected(1) = "no"
        Assert.Equal(Expected, Images(Browser.Rows()))
        ' Opening the page afresh checks that the change was saved to the database and not only
        ' held by the grid.
        Browser.Open(Page)
        Assert.Equal(Expected, Images(Browser.Rows()))
        Browser.PostBack("RadGrid1$Item1$RadMenu1", "0:0")
        Assert.All(Browser.Rows(), Sub(row) Assert.Equal("yes", row(2)))
    End Sub

    <Fact>
    Sub EnablesAllNotifications()
        SignedIn().OpenNotifications("Carl Jones")
        ' Disabling first gives the enable existing blocks to delete, so it is tested on a
        ' non-empty set.
        Browser.PostBack("DisableAllNotificationsButton")
        Browser.PostBack("EnableAllNotificationsButton")
        Assert.All(Browser.Rows(), Sub(row) Assert.Equal("yes", row(2)))
        Browser.Open(Page)
        Assert.All(Browser.Rows(), Sub(row) Assert.Equal("yes", row(2)))
    End Sub

    <Fact>
    Sub DisablesAllNotifications()
        SignedIn().OpenNotifications("Carl Jones")
        Browser.PostBack("DisableAllNotificationsButton")
        Assert.All(Browser.Rows(), Sub(row) Assert.Equal("no", row(2)))
        Browser.Open(Page)
        Assert.Equal(10, Browser.Rows().Count)
        Assert.All(Browser.Rows(), Sub(row) Assert.Equal("no", row(2)))
    End Sub

    <Fact>
    Sub SavesTheGridLayoutForTheUserAndScreenResolution()
        SignedIn(screenResolution:="1280x1024").OpenNotifications("Jane Doe")
        ' The combo box reads the posted value. A value of 0 is saved as no paging, so all
        ' fourteen rows show and there is no Page$1 link.
        Dim Html = Browser.PostBack("GridActionsComboBox", "", New Dictionary(Of String, String) From {{"GridActionsComboBox", "0"}})
        Assert.Equal(14, Browser.Rows().Count)
        Assert.DoesNotContain("Page$1", Html)
        Assert.Contains("displayPopupMessage('Grid Settings Successfully Saved.');", Html)
        Assert.Contains("<option value=""Grid Layout Actions..."" selected=""selected"">", Html)

        ' A new sign-in at the same resolution gets the fourteen rows back from the saved setting,
        ' and posting 10 then restores paging.
        SignedIn(screenResolution:="1280x1024").OpenNotifications("Jane Doe")
        Assert.Equal(14, Browser.Rows().Count)
        Browser.PostBack("GridActionsComboBox", "", New Dictionary(Of String, String) From {{"GridActionsComboBox", "10"}})
        Assert.Equal(10, Browser.Rows().Count)
        SignedIn(screenResolution:="1280x1024").OpenNotifications("Jane Doe")
        Assert.Equal(10, Browser.Rows().Count)
    End Sub

    <Fact>
    Sub PagesAndSortsTheGrid()
        SignedIn().OpenNotifications("Jane Doe")
        ' Page$1 shows rows 11 to 14 of fourteen. Page$0 returns before sorting, so the first rows
        ' of the sorted list are on view.
        Browser.PostBack("RadGrid1", "Page$1")
        Assert.Equal({"Password deleted", "Password expiring soon", "User account added to a security group", "User account disabled"},
                     Browser.Rows().Select(Function(row) row(1)))
        Browser.PostBack("RadGrid1", "Page$0")
        Browser.PostBack("RadGrid1", "Sort$Description2")
        Assert.Equal("Account locked out after failed sign-in attempts", Browser.Rows()(0)(1))
        Assert.Equal("Password added", Browser.Rows()(1)(1))
        ' Sending the same Sort$ argument again reverses the order to descending.
        Browser.PostBack("RadGrid1", "Sort$Description2")
        Assert.Equal("User account disabled", Browser.Rows()(0)(1))
    End Sub

    <Fact>
    Sub NotificationGroupsLockTheBulkLinks()
        Dim Html = SignedIn().OpenNotifications("Bob Smith")
        Assert.Contains("<div id=""NotificationAlert"">", Html)
        Assert.Contains("<a id=""EnableAllNotificationsButton"" class=""aspNetDisabled stLink_Disabled"">", Html)
        Assert.Contains("<a id=""DisableAllNotificationsButton"" class=""aspNetDisabled stLink_Disabled"">", Html)
        ' The disabled links carry only a class, so the only disabled attribute would be the
        ' layout box's. Its absence shows the box stays enabled, which the passive-node test
        ' expects to be disabled.
        Assert.DoesNotContain("disabled=""disabled""", Html)
    End Sub

    <Fact>
    Sub RedirectsAccountsWithoutTheRole()
        ' An account without the security-administrator role is sent to the error page instead of
        ' the notifications page.
        SignedIn("helpdesk")
        Browser.Open(Page)
        Assert.Equal("/error/nonsecurityadmin.aspx", Browser.Url.AbsolutePath)
        Assert.Contains("not a Security Administrator for User Accounts", Browser.Html)
    End Sub

    <Fact>
    Sub SendsToTheSignInAndBack()
        Browser.Open(Page)
        Assert.Equal("/signin.aspx", Browser.Url.AbsolutePath)
        Dim SignInPage = Browser.Url.PathAndQuery
        ' The sign-in URL keeps ReturnUrl across both posts. An empty login shows the form again
        ' with its message, and a filled one returns to the notifications page.
        Browser.Submit(SignInPage, New Dictionary(Of String, String) From {{"Login", ""}})
        Assert.Contains("Please enter your login.", Browser.Html)
        Browser.Submit(SignInPage, New Dictionary(Of String, String) From {{"Login", "admin"}, {"ScreenResolution", "1920x1080"}})
        Assert.Equal(Page, Browser.Url.AbsolutePath)
        Assert.Contains("Email Notifications", Browser.Html)
    End Sub

    <Fact>
    Sub ReturnsToUserAccounts()
        SignedIn().OpenNotifications("Jane Doe")
        Browser.PostBack("ReturnButton")
        Assert.Equal("/admin/users/default.aspx", Browser.Url.AbsolutePath)
        ' Choosing a second account from the user list replaces the first one on the notifications
        ' page.
        Browser.OpenNotifications("Amy Chen")
        Assert.Equal(Page, Browser.Url.AbsolutePath)
        Assert.Contains("the user <strong>'Amy Chen'</strong>", Browser.Html)
    End Sub
End Class

Public Class PassiveNodeTests
    Implements IClassFixture(Of PassiveNodeSite)

    Private ReadOnly Browser As Browser

    Public Sub New(site As PassiveNodeSite)
        Browser = New Browser(site)
    End Sub

    <Fact>
    Sub PassiveNodeLocksTheBulkLinksAndLayoutBox()
        Browser.SignIn("admin")
        Dim Html = Browser.OpenNotifications("Jane Doe")
        Assert.Contains("<a id=""EnableAllNotificationsButton"" class=""aspNetDisabled stLink_Disabled"">", Html)
        Assert.Contains("<a id=""DisableAllNotificationsButton"" class=""aspNetDisabled stLink_Disabled"">", Html)
        Assert.Contains("<select disabled=""disabled"" id=""GridActionsComboBox""", Html)
        ' Here the links and box are locked without the alert, so the lock comes from the
        ' passive-node setting and not from notification groups.
        Assert.DoesNotContain("<div id=""NotificationAlert"">", Html)
    End Sub
End Class
