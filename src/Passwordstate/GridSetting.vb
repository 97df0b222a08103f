Imports System.Web
Imports Telerik.Web.UI

Namespace Passwordstate
    ''' <summary>
    ''' A grid's page size, saved for the signed-in account, the grid and the screen resolution; 0 stands
    ''' for all records, with no paging.
    ''' </summary>
    Public Class GridSetting
        ''' <summary>
        ''' With no saved row for this account, grid and resolution, the grid is left as it was.
        ''' Example: a PageSize of 0 turns paging off and leaves PageSize untouched, while 14 turns
        ''' paging on with 14 rows a page.
        ''' </summary>
        Public Shared Sub LoadGridSettings(GridName As String, ScreenResolution As String, Grid As RadGrid)
            Dim Settings = Query("SELECT PageSize FROM GridSettings WHERE UserID = @UserID AND GridName = @GridName AND ScreenResolution = @ScreenResolution",
                                 "@UserID", HttpContext.Current.Session("UserID"), "@GridName", GridName, "@ScreenResolution", ScreenResolution)
            If Settings.Rows.Count > 0 Then
                Dim PageSize As Integer = Settings.Rows(0)("PageSize")
                Grid.AllowPaging = PageSize > 0
                If PageSize > 0 Then Grid.PageSize = PageSize
            End If
        End Sub

        Public Shared Sub SaveGridSettings(GridName As String, ScreenResolution As String, Grid As RadGrid, PageSize As Integer)
            ' The row carries the session's UserID, the grid name and the resolution, the same
            ' three values that LoadGridSettings filters on. A size of 0 is stored as it is.
            Execute("INSERT OR REPLACE INTO GridSettings (UserID, GridName, ScreenResolution, PageSize) VALUES (@UserID, @GridName, @ScreenResolution, @PageSize)",
                    "@UserID", HttpContext.Current.Session("UserID"), "@GridName", GridName, "@ScreenResolution", ScreenResolution, "@PageSize", PageSize)
        End Sub
    End Class
End Namespace
