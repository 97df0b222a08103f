Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class admin_users_default_aspx
        Inherits Global.admin_users_default

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/admin/users/default.aspx"
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        Private Function BuildBoundField(dataField As String, headerText As String) As BoundField
            Dim field As New BoundField()
            field.DataField = dataField
            field.HeaderText = headerText
            Return field
        End Function

        Private Function BuildAccountsGrid() As GridView
            Dim grid As New GridView()
            AccountsGrid = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "AccountsGrid"
            grid.AutoGenerateColumns = False
            grid.DataKeyNames = New String() {"UserAccountID", "Name"}
            grid.Columns.Add(BuildBoundField("Name", "Name"))
            grid.Columns.Add(BuildBoundField("UserID", "Login"))
            Dim notificationsField As New ButtonField()
            notificationsField.CommandName = "EmailNotifications"
            notificationsField.Text = "Email Notifications"
            grid.Columns.Add(notificationsField)
            Return grid
        End Function

        Private Function BuildForm1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div class=""title"">User Accounts</div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildAccountsGrid())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return form
        End Function

        Private Sub BuildControlTree(page As admin_users_default_aspx)
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf &
                "<head><title>User Accounts</title></head>" & vbCrLf & "<body>" & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildForm1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>"))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            BuildControlTree(Me)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1408239126
        End Function
    End Class
End Namespace
