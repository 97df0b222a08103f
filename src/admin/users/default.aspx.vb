Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Passwordstate

Partial Class admin_users_default
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Page Events"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' The check and the binding run only on the first request. Redirect with endResponse
            ' stops a browser with no session account before the grid is bound. Postbacks keep the
            ' grid's rows and DataKeys from the page's saved state.
            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            AccountsGrid.DataSource = Database.Query("SELECT UserAccountID, UserID, Name FROM UserAccounts ORDER BY Name")
            AccountsGrid.DataBind()
        End If
    End Sub
#End Region

#Region "Grid Events"
    ' "Email Notifications" of a row opens the notifications page for that user account.
    Protected Sub AccountsGrid_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles AccountsGrid.RowCommand
        ' CommandArgument is read as the row index, which picks that row's keys. The two session
        ' values carry the chosen account to notifications.aspx.
        Dim Keys As System.Collections.Specialized.IOrderedDictionary = AccountsGrid.DataKeys(CType(e.CommandArgument, Integer)).Values
        Session("ForUserID") = CType(Keys("UserAccountID"), String)
        Session("ForUserName") = Keys("Name")
        Response.Redirect("notifications.aspx")
    End Sub
#End Region

End Class
