' Stand-in for the Telerik UI for ASP.NET AJAX controls (assembly and namespace Telerik.Web.UI),
' which no registry here serves. Only what the "Add Members" page uses, built on System.Web's own
' controls. No partial-page AJAX: every postback is a full one. No container here is a naming
' container, so the children keep their ids.
Imports System.Collections.ObjectModel
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Telerik.Web.UI

    Public Enum RadListBoxSort
        None
        Ascending
        Descending
    End Enum

    Public Enum ListBoxSelectionMode
        [Single]
        Multiple
    End Enum

    Public Enum TabStripOrientation
        HorizontalTop
    End Enum

    ' Holds inline code blocks; renders its children as they are.
    Public Class RadCodeBlock
        Inherits Control
    End Class

    ''' <summary>
    ''' Renders nothing and registers no scripts, unlike Telerik's RadScriptManager, which is a
    ''' ScriptManager; AsyncPostBackTimeout is only kept here.
    ''' </summary>
    Public Class RadScriptManager
        Inherits Control
        Public Property AsyncPostBackTimeout As Integer
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
    End Class

    <ParseChildren(True)>
    Public Class AjaxSetting
        Public Property AjaxControlID As String
        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property UpdatedControls As New List(Of AjaxUpdatedControl)
    End Class

    ' Keeps its settings; with full postbacks every control is updated anyway.
    <ParseChildren(True)>
    Public Class RadAjaxManager
        Inherits Control
        Public Property AsyncPostBackTimeout As Integer
        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property AjaxSettings As New List(Of AjaxSetting)
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    ' Hidden until the page's script shows it.
    Public Class RadAjaxLoadingPanel
        Inherits Panel
        Public Sub New()
            Style("visibility") = "hidden"
        End Sub
    End Class

    Public Class RadButton
        Inherits Button
        Public Property Skin As String
    End Class

    Public Class RadTab
        Public Property Text As String
    End Class

    <ParseChildren(True)>
    Public Class RadTabStrip
        Inherits WebControl
        Public Property SelectedIndex As Integer
        Public Property MultiPageID As String
        Public Property Skin As String
        Public Property CausesValidation As Boolean
        Public Property Orientation As TabStripOrientation
        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Tabs As New List(Of RadTab)

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        ''' <summary>
        ''' Tabs render as plain spans with no click handling, and MultiPageID is never read, so
        ''' unlike Telerik, choosing a tab does not switch the RadMultiPage; only the two
        ''' SelectedIndex values the page sets decide what shows.
        ''' </summary>
        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For i As Integer = 0 To Tabs.Count - 1
                writer.AddAttribute(HtmlTextWriterAttribute.Class, If(i = SelectedIndex, "rtsSelected", "rtsTab"))
                writer.RenderBeginTag(HtmlTextWriterTag.Span)
                writer.WriteEncodedText(Tabs(i).Text)
                writer.RenderEndTag()
            Next
        End Sub
    End Class

    Public Class RadPageView
        Inherits Panel
    End Class

    ' Renders its selected page view only.
    <ParseChildren(False)>
    Public Class RadMultiPage
        Inherits WebControl
        Public Property SelectedIndex As Integer

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim index As Integer = 0
            For Each child As Control In Controls
                If TypeOf child IsNot RadPageView Then
                    child.RenderControl(writer)
                Else
                    If index = SelectedIndex Then child.RenderControl(writer)
                    index += 1
                End If
            Next
        End Sub
    End Class

    Public Class RadListBoxItem
        Public Property Text As String
        Public Property Value As String
        Public Property ImageUrl As String
        Public Property ToolTip As String
        Public Property Selected As Boolean
        Friend Owner As RadListBoxItemCollection

        Public Sub New(text As String, value As String)
            Me.Text = text
            Me.Value = value
        End Sub
    End Class

    ' Adding an item takes it out of the collection that held it.
    Public Class RadListBoxItemCollection
        Inherits Collection(Of RadListBoxItem)

        Protected Overrides Sub InsertItem(index As Integer, item As RadListBoxItem)
            If item.Owner IsNot Nothing Then item.Owner.Remove(item)
            item.Owner = Me
            MyBase.InsertItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each item As RadListBoxItem In Me
                item.Owner = Nothing
            Next
            MyBase.ClearItems()
        End Sub
    End Class

    ' A <select> that keeps its items in view state and reads the posted selection by index.
    <ParseChildren(True)>
    Public Class RadListBox
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Property Skin As String
        Public Property SelectionMode As ListBoxSelectionMode
        Public Property Sort As RadListBoxSort
        Public ReadOnly Property Items As New RadListBoxItemCollection

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Select)
        End Sub

        Public ReadOnly Property SelectedItem As RadListBoxItem
            Get
                Return Items.FirstOrDefault(Function(item) item.Selected)
            End Get
        End Property

        Public Sub SortItems()
            Dim sorted = Items.OrderBy(Function(item) item.Text, StringComparer.CurrentCultureIgnoreCase).ToList()
            If Sort = RadListBoxSort.Descending Then sorted.Reverse()
            Items.Clear()
            For Each item As RadListBoxItem In sorted
                Items.Add(item)
            Next
        End Sub

        Public Sub ClearSelection()
            For Each item As RadListBoxItem In Items
                item.Selected = False
            Next
        End Sub

        Protected Overrides Function SaveViewState() As Object
            Return New Pair(MyBase.SaveViewState(), Items.Select(Function(item) New String() {item.Text, item.Value, item.ImageUrl, item.ToolTip}).ToArray())
        End Function

        Protected Overrides Sub LoadViewState(savedState As Object)
            Dim state = DirectCast(savedState, Pair)
            MyBase.LoadViewState(state.First)
            For Each fields As String() In DirectCast(state.Second, Object())
                Items.Add(New RadListBoxItem(fields(0), fields(1)) With {.ImageUrl = fields(2), .ToolTip = fields(3)})
            Next
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim posted = If(postCollection.GetValues(postDataKey), New String() {})
            For i As Integer = 0 To Items.Count - 1
                Items(i).Selected = posted.Contains(i.ToString())
            Next
            Return False
        End Function

        ''' <summary>
        ''' Raises nothing, and LoadPostData returns False, so no selection-change event reaches the
        ''' page as Telerik's SelectedIndexChanged can.
        ''' </summary>
        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If SelectionMode = ListBoxSelectionMode.Multiple Then writer.AddAttribute(HtmlTextWriterAttribute.Multiple, "multiple")
            writer.AddAttribute(HtmlTextWriterAttribute.Size, "2")
            MyBase.AddAttributesToRender(writer)
        End Sub

        ''' <summary>
        ''' Plain option elements carry the item index as their value, which LoadPostData reads
        ''' back; Telerik's RadListBox renders its own list markup driven by client script rather
        ''' than a select.
        ''' </summary>
        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For i As Integer = 0 To Items.Count - 1
                writer.WriteBeginTag("option")
                writer.WriteAttribute("value", i.ToString())
                If Not String.IsNullOrEmpty(Items(i).ToolTip) Then writer.WriteAttribute("title", Items(i).ToolTip, True)
                If Items(i).Selected Then writer.WriteAttribute("selected", "selected")
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteEncodedText(Items(i).Text)
                writer.WriteEndTag("option")
            Next
        End Sub
    End Class

End Namespace
