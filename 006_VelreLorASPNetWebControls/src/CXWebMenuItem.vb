Imports System.Web.UI.WebControls 
Imports System.Web.UI 
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Each item renders as a div holding its text. It carries a nested Items collection for its
''' submenu and saves its own view state paired with that of its children.
''' </summary>
<ToolboxItem(False)> _
<ParseChildren(True)> _
Public Class CXWebMenuItem
    Inherits System.Web.UI.WebControls.WebControl
#Region "Enums"
    ''' <summary>
    ''' itcMenu items post back when clicked, while itcSeperator items render without an onclick
    ''' handler.
    ''' </summary>
    Public Enum ItemTypeConstants
        itcMenu
        itcSeperator
    End Enum
#End Region

    Event TextChanged As EventHandler

    'ItemType
    Public Property ItemType() As ItemTypeConstants
        Get
            ' Falls back to itcMenu when nothing is stored, so items declared without an ItemType
            ' behave as clickable entries.
            Dim o As Object = ViewState("ItemType")
            If o Is Nothing Then
                Return ItemTypeConstants.itcMenu
            Else
                Return CType(o, ItemTypeConstants)
            End If
        End Get
        Set(ByVal Value As ItemTypeConstants)
            ViewState("ItemType") = Value
        End Set
    End Property

    'ID
    <Browsable(False)> _
    Public Overrides Property ID() As String
        Get
            Return MyBase.ID
        End Get
        Set(ByVal Value As String)
            MyBase.ID = Value
        End Set
    End Property

#Region "UIDesigner"
    Protected Overrides ReadOnly Property TagKey() As System.Web.UI.HtmlTextWriterTag
        Get
            Return System.Web.UI.HtmlTextWriterTag.Div
        End Get
    End Property
#End Region

    'OnTextChanged
    Protected Overridable Sub OnTextChanged()
        'Raise the event. 
        RaiseEvent TextChanged(Me, EventArgs.Empty)

    End Sub

    'Text
    Public Property Text() As String
        Get
            Dim o As Object = ViewState("Text")
            If o Is Nothing Then
                Return String.Empty
            Else
                Return CType(o, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Text") = Value
            ' Fires TextChanged on every assignment, even when the new value equals the stored
            ' one.
            OnTextChanged()
        End Set
    End Property


    'URL
    Public Property TargetURL() As String
        Get
            Dim o As Object = ViewState("TargetURL")
            If o Is Nothing Then
                Return String.Empty
            Else
                Return CType(o, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("TargetURL") = Value
        End Set
    End Property

    'Menu
    Dim _menu As CXWebMenuBase
    ''' <summary>
    ''' Held only in a field and not in view state, so it must be set again on each request; the
    ''' owning collection does this in PrepareControls and in its render loops before the item uses
    ''' it.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public Property Menu() As CXWebMenuBase
        Get
            Return _menu
        End Get
        Set(ByVal Value As CXWebMenuBase)
            _menu = Value
        End Set
    End Property

    'Items
    Dim _items As CXWebMenuItems
    <PersistenceMode(PersistenceMode.InnerProperty), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Browsable(True)> _
    Public ReadOnly Property Items() As CXWebMenuItems
        Get
            ' Created lazily and given the Menu current at that moment. PrepareMenuItem reassigns
            ' the collection's Menu later, so a Menu set after the first access still reaches the
            ' children before they are prepared.
            If _items Is Nothing Then
                _items = New CXWebMenuItems
                _items.Menu = _menu
            End If
            Return _items
        End Get
    End Property

    'BaseID
    Dim _baseID As String
    ''' <summary>
    ''' Held only in a field, so the parent collection rebuilds it on each request as its own BaseID
    ''' plus "_" and the item's index.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public Property BaseID() As String
        Get
            Return _baseID
        End Get
        Set(ByVal Value As String)
            _baseID = Value
        End Set
    End Property

    Public Property MenuIcon() As String
        Get
            Dim val As Object = ViewState("MenuIcon")
            If (val Is Nothing) Then
                Return String.Empty
            Else
                Return DirectCast(val, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("MenuIcon") = Value
        End Set
    End Property

    ' Viewstate methods
    Protected Overrides Sub LoadViewState(ByVal state As Object)
        _LoadViewState(state)
    End Sub

    Friend Sub _LoadViewState(ByVal state As Object)
        ' Expects the Pair built by _SaveViewState, where First holds this control's own state and
        ' Second holds the nested collection's array of item states.
        Dim pair As Pair = state
        MyBase.LoadViewState(pair.First)
        DirectCast(Items, IStateManager).LoadViewState(pair.Second)
    End Sub

    Protected Overrides Sub TrackViewState()
        _TrackViewState()
    End Sub

    ''' <summary>
    ''' Starts tracking on the nested items as well, so later changes to child properties are saved
    ''' along with this item.
    ''' </summary>
    Friend Sub _TrackViewState()
        MyBase.TrackViewState()
        DirectCast(Items, IStateManager).TrackViewState()
    End Sub

    Protected Overrides Function SaveViewState() As Object
        Return _SaveViewState()
    End Function

    Friend Function _SaveViewState() As Object
        Dim pair As New Pair(MyBase.SaveViewState, DirectCast(Items, IStateManager).SaveViewState)
        Return pair

    End Function

    'PrepareMenuItem
    Overridable Sub PrepareMenuItem(ByVal parentObjectID As String)
        'Prepare Control tree
        If Items.Count > 0 Then
            ' Children take this item's BaseID as their prefix, so the first child becomes BaseID
            ' plus "_0".
            Items.BaseID = _baseID
            Items.Menu = _menu
            ' Registers a client script object named after this item's BaseID and linked to its
            ' parent's object, then lets the children register theirs. For example, BaseID
            ' "M_Items_2" under parent "M_Items" gives "var M_Items_2_obj = new
            ' WebMenu(M_Items_2,M_Items_obj,false,...)", with the menu's normal and highlight
            ' colours as HTML colour strings.
            _menu.RegisterObject(String.Format("var {0}_obj = new WebMenu({0},{1}_obj,false,""{2}"",""{3}"");", _
                                               _baseID, _
                                               parentObjectID, _
                                                System.Drawing.ColorTranslator.ToHtml(_menu.NormalColor), _
                                                System.Drawing.ColorTranslator.ToHtml(_menu.HighLightColor)))
            Items.PrepareControls()
        Else
            ' With no children there is no submenu to prepare, but the collection's BaseID is
            ' still set so it is not left empty.
            Items.BaseID = parentObjectID & "_Items"
            _menu.RegisterObject(String.Format("var {0}_obj = new WebMenu({0},{1}_obj,false,""{2}"",""{3}"");", _
                                               _baseID, _
                                               parentObjectID, _
                                                System.Drawing.ColorTranslator.ToHtml(_menu.NormalColor), _
                                                System.Drawing.ColorTranslator.ToHtml(_menu.HighLightColor)))
        End If
    End Sub

    'RenderMenuItem
    Overridable Sub RenderMenuItem(ByVal writer As HtmlTextWriter, ByVal parentObjectID As String)
        'Render an item
        'Render Parent Item information

        writer.AddStyleAttribute("padding", "1px")
        ' Attributes added after this tag opens apply to the next tag, the Div, so the id, name
        ' and hover handlers land on the Div while the Td gets only the padding.
        writer.RenderBeginTag(HtmlTextWriterTag.Td)
        writer.AddAttribute(HtmlTextWriterAttribute.Id, parentObjectID)
        writer.AddAttribute(HtmlTextWriterAttribute.Name, parentObjectID)
        ' The handlers call the script object registered in PrepareMenuItem under the same name
        ' plus "_obj", so parentObjectID here must equal this item's BaseID.
        writer.AddAttribute("onmouseover", parentObjectID & "_obj.Select()")
        writer.AddAttribute("onmouseout", parentObjectID & "_obj.UnSelect()")
        writer.AddStyleAttribute("margin", "1px")
        writer.AddAttribute("width", "100%")
        If Items.Count > 0 Then
            ' An item with children shows the menu's ExpandedIcon at the right edge as a submenu
            ' marker.
            writer.AddStyleAttribute("background", "url(" & Menu.ExpandedIcon & ")")
            writer.AddStyleAttribute("background-repeat", "no-repeat")
            writer.AddStyleAttribute("background-position", "center right")
        End If
        writer.RenderBeginTag(System.Web.UI.HtmlTextWriterTag.Div)

        If Not (Me.MenuIcon = String.Empty) Then
            writer.AddAttribute("src", Me.MenuIcon)
            writer.AddAttribute("border", "0")
            writer.AddAttribute("align", "absmiddle")
            writer.AddAttribute("style", "float:left;margin-left:2;")

            writer.RenderBeginTag(HtmlTextWriterTag.Img)
            writer.RenderEndTag()
        End If
        ' These pending attributes are picked up by the control's own Div tag when RenderControl
        ' opens it, together with the onclick added in AddAttributesToRender.
        writer.AddAttribute("style", "margin-left:25px;margin-right:19px")
        writer.AddAttribute("width", "100%")
        MyBase.RenderControl(writer)

        ' Closes the wrapper Div and then the Td opened above.
        writer.RenderEndTag()
        writer.RenderEndTag()

    End Sub

    Protected Overrides Sub AddAttributesToRender(ByVal writer As HtmlTextWriter)
        MyBase.AddAttributesToRender(writer)
        If ItemType = ItemTypeConstants.itcMenu Then
            ' The postback argument is always "test", so a click is told apart only by this
            ' control being the event target. Menu and its Page must be set before rendering.
            writer.AddAttribute("onclick", "javascript:" & _menu.Page.GetPostBackEventReference(Me, "test"))
        End If
    End Sub

    Protected Overrides Sub RenderContents(ByVal writer As System.Web.UI.HtmlTextWriter)
        ' Writes Text as the only content of the item's own Div.
        writer.Write(Text)
    End Sub
End Class
