' Stand-in for Telerik UI for ASP.NET AJAX (namespaces Telerik.Web and Telerik.Web.UI), a commercial
' library that no registry here serves. It holds only the members that the site calls, doing their work
' with plain ASP.NET controls: full postbacks stand in for AJAX, and client-side settings are held only.
Imports System.Collections.Specialized

Namespace Telerik.Web
    Public Class SkinRegistrar
        Public Shared Function GetWebResourceUrl(page As Page, type As Type, resourceName As String) As String
            Return page.ClientScript.GetWebResourceUrl(type, resourceName)
        End Function
    End Class
End Namespace

Namespace Telerik.Web.UI

    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class RadScriptManager
        Inherits ScriptManager
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    Public Class RadAjaxManager
        Inherits WebControl

        Public ReadOnly Property AjaxSettings As New List(Of AjaxSetting)

        ''' <summary>
        ''' Writes nothing, unlike Telerik's, which renders client script for its AJAX settings.
        ''' </summary>
        Protected Overrides Sub Render(writer As HtmlTextWriter)
        End Sub
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String
        Public ReadOnly Property UpdatedControls As New List(Of AjaxUpdatedControl)
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
    End Class

    Public Enum AnimationType
        OutQuint
    End Enum

    Public Class AnimationSettings
        Public Property Duration As Integer
        Public Property Type As AnimationType
    End Class

#Region "Menu"
    Public Class RadMenuEventArgs
        Inherits EventArgs

        Public Sub New(item As RadMenuItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As RadMenuItem
    End Class

    Public Class MenuItemGroupSettings
        Public Property OffsetX As Integer
        Public Property OffsetY As Integer
    End Class

    Public Class RadMenuItem
        Inherits WebControl

        Public Property Text As String
        Public Property Value As String
        Public Property PostBack As Boolean = True
        Public Property ImageUrl As String
        Public Property HoveredImageUrl As String
        Public Property ExpandedImageUrl As String
        Public Property FocusedCssClass As String
        Public ReadOnly Property GroupSettings As New MenuItemGroupSettings
        Public ReadOnly Property Items As New List(Of RadMenuItem)
    End Class

    ' An item with child items opens them on click (a details element); the others are links, and one
    ' whose PostBack is on posts back the path of indexes that leads to it.
    Public Class RadMenu
        Inherits WebControl
        Implements IPostBackEventHandler

        Public Property Skin As String
        Public Property OnClientItemClicking As String
        Public Property ClickToOpen As Boolean
        Public ReadOnly Property ExpandAnimation As New AnimationSettings
        Public ReadOnly Property CollapseAnimation As New AnimationSettings
        Public ReadOnly Property Items As New List(Of RadMenuItem)
        Public Event ItemClick As EventHandler(Of RadMenuEventArgs)

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

        ''' <summary>
        ''' Writes nested lists with details elements instead of Telerik's menu markup and classes,
        ''' so Skin, ClickToOpen and the two animations change nothing here.
        ''' </summary>
        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            RenderItems(writer, Items, "")
        End Sub

        Private Sub RenderItems(writer As HtmlTextWriter, items As List(Of RadMenuItem), path As String)
            writer.RenderBeginTag(HtmlTextWriterTag.Ul)
            For index = 0 To items.Count - 1
                Dim item = items(index)
                If item.Attributes("style") IsNot Nothing Then writer.AddAttribute(HtmlTextWriterAttribute.Style, item.Attributes("style"))
                writer.RenderBeginTag(HtmlTextWriterTag.Li)
                If item.Items.Count > 0 Then
                    writer.RenderBeginTag("details")
                    writer.RenderBeginTag("summary")
                    RenderItemContent(writer, item)
                    writer.RenderEndTag()
                    RenderItems(writer, item.Items, path & index & ":")
                Else
                    If item.PostBack Then writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, path & index))
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                    RenderItemContent(writer, item)
                End If
                writer.RenderEndTag()
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
        End Sub

        Private Sub RenderItemContent(writer As HtmlTextWriter, item As RadMenuItem)
            If item.ImageUrl <> "" Then
                writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveClientUrl(item.ImageUrl))
                writer.AddAttribute(HtmlTextWriterAttribute.Alt, "")
                writer.RenderBeginTag(HtmlTextWriterTag.Img)
                writer.RenderEndTag()
            End If
            writer.WriteEncodedText(item.Text)
        End Sub

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim item As RadMenuItem = Nothing
            Dim level = Items
            For Each index In eventArgument.Split(":"c)
                item = level(CInt(index))
                level = item.Items
            Next
            RaiseEvent ItemClick(Me, New RadMenuEventArgs(item))
        End Sub
    End Class
#End Region

#Region "ComboBox"
    ''' <summary>
    ''' Carries no values, unlike Telerik's, which gives the old and new text and value of the
    ''' selection.
    ''' </summary>
    Public Class RadComboBoxSelectedIndexChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class RadComboBoxItem
        Inherits WebControl

        Private ItemValue As String

        Public Property Text As String
        Public Property ImageUrl As String

        ' An item with no value set takes its text as its value.
        Public Property Value As String
            Get
                Return If(String.IsNullOrEmpty(ItemValue), Text, ItemValue)
            End Get
            Set(value As String)
                ItemValue = value
            End Set
        End Property
    End Class

    ' A select of its items; with AutoPostBack a change posts back, and SelectedIndexChanged is raised
    ' once the posted value is loaded.
    Public Class RadComboBox
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Property Skin As String
        Public Property AutoPostBack As Boolean
        Public Property OnClientSelectedIndexChanging As String
        Public ReadOnly Property Items As New List(Of RadComboBoxItem)
        Public Event SelectedIndexChanged As EventHandler(Of RadComboBoxSelectedIndexChangedEventArgs)

        Private Property SelectedIndex As Integer
            Get
                Return If(ViewState("SelectedIndex"), 0)
            End Get
            Set(value As Integer)
                ViewState("SelectedIndex") = value
            End Set
        End Property

        Public Property SelectedValue As String
            Get
                Return Items(SelectedIndex).Value
            End Get
            Set(value As String)
                SelectedIndex = Items.FindIndex(Function(item) item.Value = value)
            End Set
        End Property

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Select
            End Get
        End Property

        Public Overrides ReadOnly Property SupportsDisabledAttribute As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The box is a plain select named by UniqueID, unlike Telerik's input-based box, so a post
        ''' sends the chosen option's value under that name. OnClientSelectedIndexChanging is never
        ''' rendered, so no client handler runs on a change.
        ''' </summary>
        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If AutoPostBack Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, Page.ClientScript.GetPostBackEventReference(Me, ""))
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For index = 0 To Items.Count - 1
                writer.AddAttribute(HtmlTextWriterAttribute.Value, Items(index).Value)
                If index = SelectedIndex Then writer.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
                writer.RenderBeginTag(HtmlTextWriterTag.Option)
                writer.WriteEncodedText(Items(index).Text)
                writer.RenderEndTag()
            Next
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim PreviousIndex = SelectedIndex
            SelectedValue = postCollection(postDataKey)
            Return SelectedIndex <> PreviousIndex
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
            RaiseEvent SelectedIndexChanged(Me, New RadComboBoxSelectedIndexChangedEventArgs())
        End Sub
    End Class
#End Region

End Namespace
