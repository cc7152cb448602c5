Option Explicit On 
Option Strict On

Imports System.Web.UI.WebControls 
Imports System.Web.UI 
Imports System.ComponentModel

''' <summary>
''' Holds the items of one menu level and gives each an id derived from the collection's BaseID. It
''' saves the items' view state as an array in list order.
''' </summary>
<ToolboxItem(False)> _
<ParseChildren(True)> _
Public Class CXWebMenuItems
    Inherits System.Collections.CollectionBase
    Implements IStateManager

    ''' <summary>
    ''' Set by TrackViewState and reported through IsTrackingViewState; nothing in this class clears
    ''' it again.
    ''' </summary>
    Private marked As Boolean

    'drawVert 
    Dim _drawVert As Boolean = False

    ''' <summary>
    ''' When True, all items render in one table row; when False, each item gets its own row.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public Property DrawVert() As Boolean
        Get
            Return _drawVert
        End Get
        Set(ByVal Value As Boolean)
            _drawVert = Value
        End Set
    End Property

    Default Public Property Item(ByVal index As Integer) As CXWebMenuItem
        Get
            Return DirectCast(List.Item(index), CXWebMenuItem)
        End Get
        Set(ByVal Value As CXWebMenuItem)
            Me.List(index) = Value
        End Set
    End Property

    'Menu 
    Dim _menu As CXWebMenuBase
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

    'BaseID
    Dim _baseID As String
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

    Private _state As StateBag

    Public Sub New()
        Initialize()
    End Sub

    Private Sub Initialize()
        marked = False
        _state = New StateBag
    End Sub
    ''' <summary>
    ''' Items keep insertion order, which decides both their index-based ids and the order of saved
    ''' view state.
    ''' </summary>
    Public Sub Add(ByVal aItem As CXWebMenuItem)
        List.Add(aItem)
    End Sub

    ''' <summary>
    ''' An index outside 0 to Count - 1 is ignored rather than raising an error.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index.
        If index <= (Count - 1) AndAlso index >= 0 Then
            ' Remove the item at the supplied index.
            List.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' Handled by CollectionBase, which raises ArgumentException when the object is not in the
    ''' list.
    ''' </summary>
    Public Sub Remove(ByVal o As Object)
        ' Remove the supplied item from the list.
        List.Remove(o)
    End Sub

    Protected Overridable ReadOnly Property _
       IsTrackingViewState() As Boolean Implements IStateManager.IsTrackingViewState
        Get
            Return (Me.marked)
        End Get
    End Property

    ''' <summary>
    ''' States are matched to items by position, so the collection must already hold the same items
    ''' in the same order as when the array was saved. A null state leaves every item unchanged.
    ''' </summary>
    Protected Overridable Sub LoadViewState(ByVal state As Object)
        If Not (state Is Nothing) Then
            Dim states As Object() = CType(state, Object())
            Dim i As Integer
            For i = 0 To states.Length - 1
                CType(Me.List.Item(i), CXWebMenuItem)._LoadViewState(states(i))
            Next
        End If
    End Sub

    Private Sub IStateManager_LoadViewState(ByVal state As Object) Implements System.Web.UI.IStateManager.LoadViewState
        Me.LoadViewState(state)
    End Sub

    ''' <summary>
    ''' Starts tracking on every item present now; items added later are not told to track by this
    ''' call.
    ''' </summary>
    Protected Overridable Sub TrackViewState()
        Me.marked = True
        Dim i As Integer
        For i = 0 To Me.Count - 1
            CType(Me.List.Item(i), CXWebMenuItem)._TrackViewState()
        Next
    End Sub

    Private Sub IStateManager_TrackViewState() Implements System.Web.UI.IStateManager.TrackViewState
        Me.TrackViewState()
    End Sub

    Protected Overridable Function SaveViewState() As Object

        ' The upper bound is Count - 1, so an empty collection yields a zero-length array, which
        ' LoadViewState then walks zero times.
        Dim states(Me.List.Count - 1) As Object
        Dim i As Integer
        For i = 0 To Me.Count - 1
            states(i) = CType(Me.List.Item(i), CXWebMenuItem)._SaveViewState()
        Next
        Return states
    End Function

    Private Function IStateManager_SaveViewState() As Object Implements System.Web.UI.IStateManager.SaveViewState
        Return Me.SaveViewState()
    End Function

    'PrepareControls
    Overridable Sub PrepareControls()

        ' Only a non-empty level is handed to the menu through RegisterItems.
        If List.Count > 0 Then
            _menu.RegisterItems(Me)

        End If

        Dim i As Integer
        While (i < List.Count)
            ' Every item gets this collection's BaseID as its parent key. For example, BaseID
            ' "M_Items" gives items "M_Items_0" and "M_Items_1", each of which then prepares its
            ' own children recursively.
            Dim parentKey As String = BaseID
            CType(List.Item(i), CXWebMenuItem).Menu = _menu
            CType(List.Item(i), CXWebMenuItem).BaseID = BaseID & "_" & i.ToString
            CType(List.Item(i), CXWebMenuItem).PrepareMenuItem(parentKey)
            ' Adds one to i; the Math.Min result is discarded.
            Math.Min(Threading.Interlocked.Increment(i), i - 1)
        End While

    End Sub

    'RenderHorizontal 
    Private Sub RenderHorizontal(ByVal writer As HtmlTextWriter, ByVal key As String)
        writer.RenderBeginTag(HtmlTextWriterTag.Tr)
        Dim i As Integer
        While (i < List.Count)
            CType(List.Item(i), CXWebMenuItem).Menu = _menu
            ' With an empty key, the id passed is BaseID & "_" & i, the same id PrepareControls
            ' gave the item, so the hover script names match.
            CType(List.Item(i), CXWebMenuItem).RenderMenuItem(writer, BaseID & "_" & key & i.ToString)
            Math.Min(Threading.Interlocked.Increment(i), i - 1)
        End While
        writer.RenderEndTag()
    End Sub

    'RenderVertical 
    Private Sub RenderVertical(ByVal writer As HtmlTextWriter, ByVal key As String)
        Dim i As Integer
        While (i < List.Count)
            writer.RenderBeginTag(HtmlTextWriterTag.Tr)
            CType(List.Item(i), CXWebMenuItem).Menu = _menu
            CType(List.Item(i), CXWebMenuItem).RenderMenuItem(writer, BaseID & "_" & key & i.ToString)
            writer.RenderEndTag()
            Math.Min(Threading.Interlocked.Increment(i), i - 1)
        End While
    End Sub

    'RenderMenuItems
    Overridable Sub RenderMenuItems(ByVal writer As HtmlTextWriter, _
                                    ByVal display As String, _
                                    ByVal offset As Integer, _
                                    ByVal padding As Integer, _
                                    ByVal spacing As Integer)
        'Render the information 
        Dim offsetString As String = Nothing

        If Not (offset = -1) Then
            offsetString = offset.ToString & "_"
        End If
        ' An offset of -1 leaves the offset part out. BaseID "M" gives "M_Items", while offset 3
        ' gives "M_3_Items".
        writer.AddAttribute(HtmlTextWriterAttribute.Id, BaseID & "_" & offsetString & "Items")
        writer.AddAttribute(HtmlTextWriterAttribute.Name, Me.BaseID & "_" + offsetString + "Items")
        writer.AddStyleAttribute("Position", "absolute")
        writer.AddStyleAttribute("Display", display)
        writer.AddStyleAttribute("CURSOR", "hand")
        writer.AddStyleAttribute("border", "solid 1px #7E7E81")
        ' Only a level whose display is not "block" (compared case-insensitively) gets the drop
        ' shadow and the background image, so an always-visible level stays flat.
        If Not (display.ToLower = "block") Then
            writer.AddStyleAttribute("filter", "progid:DXImageTransform.Microsoft.Shadow(color=gray,direction=135,strength=3)")
        End If
        writer.AddStyleAttribute(HtmlTextWriterStyle.BackgroundColor, System.Drawing.ColorTranslator.ToHtml(_menu.NormalColor))
        writer.RenderBeginTag(HtmlTextWriterTag.Div)
        writer.AddAttribute(HtmlTextWriterAttribute.Cellspacing, spacing.ToString)
        writer.AddAttribute(HtmlTextWriterAttribute.Cellpadding, padding.ToString)
        ' The menu's height and width are cleared while its style is copied onto the table and
        ' then restored, so the inner table takes the menu's other style settings but not its
        ' size.
        Dim tempHeight As Unit = _menu.Height
        Dim tempWidth As Unit = _menu.Width
        _menu.Height = Unit.Empty
        _menu.Width = Unit.Empty
        _menu.ControlStyle.AddAttributesToRender(writer)
        _menu.Height = tempHeight
        _menu.Width = tempWidth
        If Not (display.ToLower = "block") Then
            writer.AddStyleAttribute("background", "url(/aspnet_client/powerasp.net/group_background.gif) repeat-y;")
        End If
        writer.RenderBeginTag(HtmlTextWriterTag.Table)
        ' DrawVert True uses RenderHorizontal, which puts all items in a single row.
        If _drawVert Then
            ' offsetString is passed as the key, so item ids carry the same offset part as the
            ' container id. For example, offset 3 and BaseID "M_Items" give "M_Items_3_0" for the
            ' first item.
            RenderHorizontal(writer, offsetString)
        Else
            RenderVertical(writer, offsetString)

        End If
        ' Closes the table and then the positioned Div.
        writer.RenderEndTag()
        writer.RenderEndTag()
    End Sub

End Class
