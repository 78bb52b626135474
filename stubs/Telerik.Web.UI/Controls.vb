' Stand-in for Telerik UI for ASP.NET AJAX (namespace Telerik.Web.UI), which no registry here serves:
' only the controls and members that mobileaccess.aspx uses, built on ASP.NET's own controls, with
' ordinary full postbacks and no AJAX engine.

''' <summary>Renders its content as it is.</summary>
Public Class RadCodeBlock
    Inherits PlaceHolder
End Class

Public Class RadScriptManager
    Inherits ScriptManager
End Class

''' <summary>A plain container: its content posts back in full.</summary>
Public Class RadAjaxPanel
    Inherits Panel
End Class

''' <summary>Holds its AJAX settings; nothing is updated partially.</summary>
<ParseChildren(True)>
Public Class RadAjaxManager
    Inherits WebControl

    <PersistenceMode(PersistenceMode.InnerProperty)>
    Public ReadOnly Property AjaxSettings As New List(Of AjaxSetting)
End Class

<ParseChildren(True)>
Public Class AjaxSetting
    Public Property AjaxControlID As String

    <PersistenceMode(PersistenceMode.InnerProperty)>
    Public ReadOnly Property UpdatedControls As New List(Of AjaxUpdatedControl)
End Class

Public Class AjaxUpdatedControl
    Public Property ControlID As String
    Public Property UpdatePanelRenderMode As String
End Class

''' <summary>A text box that shows EmptyMessage as its hint while it is empty.</summary>
Public Class RadTextBox
    Inherits TextBox

    Public Property EmptyMessage As String

    Protected Overrides Sub AddAttributesToRender(ByVal writer As HtmlTextWriter)
        writer.AddAttribute("placeholder", EmptyMessage)
        MyBase.AddAttributesToRender(writer)
    End Sub
End Class

''' <summary>A button shown through its icon's CSS class.</summary>
<ParseChildren(True)>
Public Class RadButton
    Inherits Button

    <PersistenceMode(PersistenceMode.InnerProperty)>
    Public ReadOnly Property Icon As New ButtonIcon

    Protected Overrides Sub AddAttributesToRender(ByVal writer As HtmlTextWriter)
        writer.AddAttribute(HtmlTextWriterAttribute.Class, Icon.PrimaryIconCssClass)
        MyBase.AddAttributesToRender(writer)
    End Sub
End Class

Public Class ButtonIcon
    Public Property PrimaryIconCssClass As String
End Class

''' <summary>Shows the text of each of its tabs.</summary>
<ParseChildren(True)>
Public Class RadTabStrip
    Inherits WebControl

    <PersistenceMode(PersistenceMode.InnerProperty)>
    Public ReadOnly Property Tabs As New List(Of RadTab)

    ''' <summary>
    ''' In this stub each tab is only bold text that can't be clicked. Telerik's tab strip renders
    ''' tabs that can be selected and can switch a linked multipage.
    ''' </summary>
    Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
        For Each tab As RadTab In Tabs
            writer.RenderBeginTag(HtmlTextWriterTag.B)
            writer.WriteEncodedText(tab.Text)
            writer.RenderEndTag()
        Next
    End Sub
End Class

Public Class RadTab
    Public Property Text As String
End Class

''' <summary>Shows only its selected page view.</summary>
Public Class RadMultiPage
    Inherits Panel

    Public Property SelectedIndex As Integer

    ''' <summary>
    ''' Only the selected view is written out at all. Telerik's multipage renders every page view
    ''' and hides the unselected ones unless RenderSelectedPageOnly is set.
    ''' </summary>
    Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
        Controls.OfType(Of RadPageView)().ElementAt(SelectedIndex).RenderControl(writer)
    End Sub
End Class

Public Class RadPageView
    Inherits Panel
End Class

''' <summary>
''' A list of items, each shown with its image, text and tooltip beside a box that selects it. Items
''' last across postbacks in view state; the posted boxes set Selected and raise SelectedIndexChanged.
''' </summary>
Public Class RadListBox
    Inherits WebControl
    Implements IPostBackDataHandler

    Public Property Items As New List(Of RadListBoxItem)
    Public Property SelectionMode As ListSelectionMode
    Public Property Sort As SortDirection
    Public Property AutoPostBack As Boolean
    Public Property OnClientSelectedIndexChanged As String

    Public Event SelectedIndexChanged As EventHandler

    Public ReadOnly Property SelectedItems As List(Of RadListBoxItem)
        Get
            Return Items.FindAll(Function(item) item.Selected)
        End Get
    End Property

    Public Sub SortItems()
        Items.Sort(Function(a, b) If(Sort = SortDirection.Descending, -1, 1) * String.Compare(a.Text, b.Text))
    End Sub

    Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
        Get
            Return HtmlTextWriterTag.Div
        End Get
    End Property

    Protected Overrides Function SaveViewState() As Object
        Return New Pair(MyBase.SaveViewState(), Items)
    End Function

    Protected Overrides Sub LoadViewState(ByVal savedState As Object)
        Dim state As Pair = DirectCast(savedState, Pair)
        MyBase.LoadViewState(state.First)
        Items = DirectCast(state.Second, List(Of RadListBoxItem))
    End Sub

    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
        MyBase.OnPreRender(e)
        Page.RegisterRequiresPostBack(Me)
    End Sub

    Protected Overrides Sub AddAttributesToRender(ByVal writer As HtmlTextWriter)
        writer.AddStyleAttribute(HtmlTextWriterStyle.Overflow, "auto")
        MyBase.AddAttributesToRender(writer)
    End Sub

    Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
        Dim onClick As String = ""
        If AutoPostBack Then
            ' Here the client handler is wired only when AutoPostBack is on, and it gets the
            ' clicked input element as its one argument. Telerik fires
            ' OnClientSelectedIndexChanged on every selection change whatever AutoPostBack is,
            ' passing the client-side list box object and event arguments.
            If OnClientSelectedIndexChanged <> "" Then onClick = OnClientSelectedIndexChanged & "(this);"
            onClick &= Page.ClientScript.GetPostBackEventReference(Me, "")
        End If
        For i As Integer = 0 To Items.Count - 1
            writer.AddAttribute(HtmlTextWriterAttribute.Title, Items(i).ToolTip)
            writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "block")
            writer.RenderBeginTag(HtmlTextWriterTag.Label)
            writer.AddAttribute(HtmlTextWriterAttribute.Type, If(SelectionMode = ListSelectionMode.Multiple, "checkbox", "radio"))
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            writer.AddAttribute(HtmlTextWriterAttribute.Value, i.ToString)
            If Items(i).Selected Then writer.AddAttribute(HtmlTextWriterAttribute.Checked, "checked")
            If onClick <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Onclick, onClick)
            writer.RenderBeginTag(HtmlTextWriterTag.Input)
            writer.RenderEndTag()
            writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveUrl(Items(i).ImageUrl))
            writer.RenderBeginTag(HtmlTextWriterTag.Img)
            writer.RenderEndTag()
            writer.WriteEncodedText(" " & Items(i).Text)
            writer.RenderEndTag()
        Next
    End Sub

    Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim posted As String() = If(postCollection.GetValues(postDataKey), New String() {})
        Dim changed As Boolean = False
        For i As Integer = 0 To Items.Count - 1
            changed = changed Or Items(i).Selected <> posted.Contains(i.ToString)
            Items(i).Selected = posted.Contains(i.ToString)
        Next
        Return changed
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub
End Class

<Serializable>
Public Class RadListBoxItem
    Public Property Text As String
    Public Property Value As String
    Public Property ImageUrl As String
    Public Property ToolTip As String
    Public Property Selected As Boolean
    Public ReadOnly Property Attributes As New Dictionary(Of String, String)

    Public Sub New()
    End Sub

    Public Sub New(ByVal text As String, ByVal value As String)
        Me.Text = text
        Me.Value = value
    End Sub
End Class
