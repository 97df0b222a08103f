' Stand-in for the grid of Telerik UI for ASP.NET AJAX, a commercial library that no registry here
' serves: a table of template columns with paging and sorting, its client-side settings held only.

Namespace Telerik.Web.UI

    Public Enum GridPagerMode
        NextPrevAndNumeric
    End Enum

    Public Class GridPagerStyle
        Public Property Mode As GridPagerMode
    End Class

    Public Class GridGroupingSettings
        Public Property CaseSensitive As Boolean
    End Class

    Public Class GridSelecting
        Public Property AllowRowSelect As Boolean
    End Class

    Public Class GridResizing
        Public Property AllowResizeToFit As Boolean
        Public Property AllowColumnResize As Boolean
        Public Property AllowRowResize As Boolean
        Public Property ResizeGridOnColumnResize As Boolean
        Public Property ClipCellContentOnResize As Boolean
        Public Property EnableRealTimeResize As Boolean
    End Class

    Public Class GridClientSettings
        Public Enum GridColumnsReorderMethod
            Reorder
        End Enum

        Public Property AllowColumnsReorder As Boolean
        Public Property ReorderColumnsOnClient As Boolean
        Public Property ColumnsReorderMethod As GridColumnsReorderMethod
        Public Property EnableRowHoverStyle As Boolean
        Public ReadOnly Property Selecting As New GridSelecting
        Public ReadOnly Property Resizing As New GridResizing
    End Class

    Public Class GridTemplateColumn
        Public Property ItemTemplate As ITemplate
        Public Property UniqueName As String
        Public Property HeaderText As String
        Public Property DataField As String
        Public Property SortExpression As String
        Public Property DataType As Type
        Public Property AllowFiltering As Boolean
        Public Property Reorderable As Boolean
        Public ReadOnly Property HeaderStyle As New TableItemStyle
        Public ReadOnly Property ItemStyle As New TableItemStyle
    End Class

    Public Class GridTableView
        ''' <summary>
        ''' DataKeyNames and ClientDataKeyNames are only held: rows keep no key values here, unlike
        ''' Telerik, whose rows give them through GetDataKeyValue.
        ''' </summary>
        Public Property DataKeyNames As String()
        Public Property ClientDataKeyNames As String()
        ''' <summary>
        ''' No filter row is rendered, whatever this or a column's AllowFiltering says, unlike
        ''' Telerik.
        ''' </summary>
        Public Property AllowFilteringByColumn As Boolean
        Public ReadOnly Property PagerStyle As New GridPagerStyle
        Public ReadOnly Property Columns As New List(Of GridTemplateColumn)
    End Class

    ' A data row: the naming and binding container of the controls in its cells.
    Public Class GridItem
        Inherits TableRow
        Implements INamingContainer, IDataItemContainer

        Public Sub New(dataItem As Object, index As Integer)
            Me.DataItem = dataItem
            DataItemIndex = index
            DisplayIndex = index
        End Sub

        Public ReadOnly Property DataItem As Object Implements IDataItemContainer.DataItem
        Public ReadOnly Property DataItemIndex As Integer Implements IDataItemContainer.DataItemIndex
        Public ReadOnly Property DisplayIndex As Integer Implements IDataItemContainer.DisplayIndex
    End Class

    Public Class GridNeedDataSourceEventArgs
        Inherits EventArgs
    End Class

    Public Class GridItemEventArgs
        Inherits EventArgs

        Public Sub New(item As GridItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As GridItem
    End Class

    ' Raises NeedDataSource whenever it needs data (on each postback before its events, and before it
    ' renders if nothing bound it), then builds its rows from the DataSource: a DataTable, a DataView or
    ' any list. Paging and sorting post back to the grid and persist in its view state.
    Public Class RadGrid
        Inherits WebControl
        Implements INamingContainer, IPostBackEventHandler

        Private ReadOnly Table As New Table With {.EnableViewState = False}
        Private Bound As Boolean

        Public Property Skin As String
        Public Property AllowSorting As Boolean
        Public Property ShowStatusBar As Boolean
        ''' <summary>
        ''' Columns are never generated from the data here, unlike Telerik when this is on, and only
        ''' MasterTableView.Columns are shown. ShowStatusBar draws nothing.
        ''' </summary>
        Public Property AutoGenerateColumns As Boolean
        Public Property EnableLinqExpressions As Boolean
        Public Property DataSource As Object
        Public ReadOnly Property MasterTableView As New GridTableView
        Public ReadOnly Property GroupingSettings As New GridGroupingSettings
        Public ReadOnly Property ClientSettings As New GridClientSettings
        Public ReadOnly Property FilterMenu As New RadMenu
        Public Event NeedDataSource As EventHandler(Of GridNeedDataSourceEventArgs)
        Public Event ItemDataBound As EventHandler(Of GridItemEventArgs)

        Public Property AllowPaging As Boolean
            Get
                Return If(ViewState("AllowPaging"), False)
            End Get
            Set(value As Boolean)
                ViewState("AllowPaging") = value
            End Set
        End Property

        Public Property PageSize As Integer
            Get
                Return If(ViewState("PageSize"), 10)
            End Get
            Set(value As Integer)
                ViewState("PageSize") = value
            End Set
        End Property

        Public Property CurrentPageIndex As Integer
            Get
                Return If(ViewState("CurrentPageIndex"), 0)
            End Get
            Set(value As Integer)
                ViewState("CurrentPageIndex") = value
            End Set
        End Property

        Private Property SortExpression As String
            Get
                Return ViewState("SortExpression")
            End Get
            Set(value As String)
                ViewState("SortExpression") = value
            End Set
        End Property

        Private Property SortDescending As Boolean
            Get
                Return If(ViewState("SortDescending"), False)
            End Get
            Set(value As Boolean)
                ViewState("SortDescending") = value
            End Set
        End Property

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

        Protected Overrides Sub OnInit(e As EventArgs)
            MyBase.OnInit(e)
            Controls.Add(Table)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Page.IsPostBack Then Rebind()
        End Sub

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Not Bound Then Rebind()
        End Sub

        Public Sub Rebind()
            Bound = True
            RaiseEvent NeedDataSource(Me, New GridNeedDataSourceEventArgs())
            Dim Source As IEnumerable = If(TypeOf DataSource Is DataTable, CType(DataSource, DataTable).DefaultView, DataSource)
            Dim Rows = Source.Cast(Of Object)()
            If SortExpression <> "" Then
                Dim Key As Func(Of Object, Object) = Function(row) DataBinder.Eval(row, SortExpression)
                Rows = If(SortDescending, Rows.OrderByDescending(Key), Rows.OrderBy(Key)).ToList()
            End If
            Dim PageCount = 1
            If AllowPaging Then
                PageCount = Math.Max(1, CInt(Math.Ceiling(Rows.Count() / PageSize)))
                CurrentPageIndex = Math.Min(CurrentPageIndex, PageCount - 1)
                Rows = Rows.Skip(CurrentPageIndex * PageSize).Take(PageSize)
            End If

            Table.Rows.Clear()
            Dim Header As New TableHeaderRow()
            Table.Rows.Add(Header)
            For Each Column In MasterTableView.Columns
                Dim Cell As New TableHeaderCell()
                Cell.ApplyStyle(Column.HeaderStyle)
                Cell.Controls.Add(If(AllowSorting AndAlso Column.SortExpression <> "", PostBackLink("Sort$" & Column.SortExpression, Column.HeaderText), New LiteralControl(HttpUtility.HtmlEncode(Column.HeaderText))))
                Header.Cells.Add(Cell)
            Next

            Dim Index = 0
            For Each DataItem In Rows
                Dim Item As New GridItem(DataItem, Index) With {.ID = "Item" & Index}
                Table.Rows.Add(Item)
                For Each Column In MasterTableView.Columns
                    Dim Cell As New TableCell()
                    Cell.ApplyStyle(Column.ItemStyle)
                    Column.ItemTemplate.InstantiateIn(Cell)
                    Item.Cells.Add(Cell)
                Next
                Item.DataBind()
                RaiseEvent ItemDataBound(Me, New GridItemEventArgs(Item))
                Index += 1
            Next

            ' The pager is always Previous, page numbers and Next links, whatever PagerStyle.Mode
            ' says, with no page-size box as Telerik's pager has.
            If PageCount > 1 Then
                Dim Pager As New TableFooterRow()
                Dim Cell As New TableCell() With {.ColumnSpan = MasterTableView.Columns.Count}
                Pager.Cells.Add(Cell)
                Table.Rows.Add(Pager)
                If CurrentPageIndex > 0 Then Cell.Controls.Add(PostBackLink("Page$" & (CurrentPageIndex - 1), "Previous"))
                For PageIndex = 0 To PageCount - 1
                    Cell.Controls.Add(If(PageIndex = CurrentPageIndex, New LiteralControl(" " & (PageIndex + 1) & " "), PostBackLink("Page$" & PageIndex, PageIndex + 1)))
                Next
                If CurrentPageIndex < PageCount - 1 Then Cell.Controls.Add(PostBackLink("Page$" & (CurrentPageIndex + 1), "Next"))
            End If
        End Sub

        Private Function PostBackLink(argument As String, text As String) As LiteralControl
            Return New LiteralControl(" <a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, argument) & """>" & HttpUtility.HtmlEncode(text) & "</a> ")
        End Function

        ' "Sort$Expression" sorts by that expression, reversing the order when it is already the sort;
        ' "Page$Index" shows that page.
        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim Parts = eventArgument.Split("$"c)
            If Parts(0) = "Sort" Then
                ' Clicking a column only toggles between ascending and descending, unlike Telerik,
                ' which by default moves on to no sort after descending.
                SortDescending = SortExpression = Parts(1) AndAlso Not SortDescending
                SortExpression = Parts(1)
            Else
                CurrentPageIndex = CInt(Parts(1))
            End If
            Rebind()
        End Sub
    End Class

End Namespace
