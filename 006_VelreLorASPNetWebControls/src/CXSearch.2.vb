Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.UserInterface.Layout11
Imports VelreLor.BusinessObject11
Imports VelreLor.Configuration11
Imports System.ComponentModel.Design.Serialization

''' <summary>
''' Extends the standard drop-down list so that a value assigned through SelectedValueEx is kept
''' in view state and applied again when the control renders. A page can therefore set the value
''' before the list items are bound.
''' </summary>
<DefaultProperty("SelectedValue")> _
<ToolboxData("<{0}:DropdownListEx runat=server></{0}:DropdownListEx>")> _
Public Class DropdownListEx : Inherits DropDownList
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' The getter reads the current selection, not the stored value, and returns Nothing when
    ''' the list has no items. The setter always records the value in view state under the
    ''' control ID plus a suffix, and selects a matching item at once only if items are already
    ''' present.
    ''' </summary>
    <DefaultValue(""), Bindable(True), Category("Appearance")> Public Property SelectedValueEx() As Object
        Get
            If Items.Count = 0 Then Return Nothing
            Return SelectedItem.Value
        End Get
        Set(ByVal Value As Object)
            ' The value is stored before the empty-list check so that a value set ahead of
            ' data binding is not lost. For example, setting 7 while Items is empty exits on
            ' the next line; once items are bound, Render finds the item with value 7 and
            ' selects it.
            ViewState(ID + "SelectedValueEx") = Value
            If Items.Count = 0 Then Exit Property
            ' A value with no matching item leaves the current selection unchanged, but the
            ' value stays in view state for Render to try again.
            Dim objItem As ListItem = Items.FindByValue(Value)
            If Not objItem Is Nothing Then
                SelectedIndex = Items.IndexOf(objItem)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Applies the stored value again just before output, so a stored value that matches an
    ''' item overrides any selection made since it was set. When nothing was stored or no item
    ''' matches, the existing selection is rendered as it is.
    ''' </summary>
    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim objValue = ViewState(ID + "SelectedValueEx")
        Dim objItem As ListItem = Items.FindByValue(objValue)
        If Not objItem Is Nothing Then
            SelectedIndex = Items.IndexOf(objItem)
        End If
        MyBase.Render(writer)
    End Sub
    Private Sub DropdownListEx_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        ViewState(ID & "SelectedValueEx") = SelectedValue
    End Sub
End Class
''' <summary>
''' Renders only the display text that belongs to a stored key. The text is looked up in a
''' DataView given as DataSource, and the control writes no surrounding tag and no list items of
''' its own.
''' </summary>
Public Class LookupLabel : Inherits ListControl
    <DefaultValue(""), Bindable(True), Category("Appearance")> Public Property SelectedValueEx() As Object
        Get
            ' Returns Nothing until a value is set, and in that case Render writes nothing.
            Return ViewState("SelectedValueEx")
        End Get
        Set(ByVal Value As Object)
            ViewState("SelectedValueEx") = Value
        End Set
    End Property
    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        ' DataSource is cast directly, so it must be a DataView or Nothing.
        Dim objView As DataView = DataSource
        ' All four settings must be present; if any is missing, the output is empty.
        If Not objView Is Nothing And Not DataValueField = "" And Not DataTextField = "" And Not SelectedValueEx Is Nothing Then
            ' Builds an equality filter on the value column, doubling any single quotes in the
            ' value. For example, if DataValueField is Code, the value O'Brien gives the
            ' filter [Code]='O''Brien'.
            objView.RowFilter = "[" & DataValueField & "]='" & CStr(SelectedValueEx).Replace("'", "''") & "'"
            If objView.Count > 0 Then
                ' Only the first matching row is used when several rows share the key, and its
                ' text is HTML-encoded before writing.
                writer.Write(System.Web.HttpUtility.HtmlEncode(Convert.ToString(objView(0).Item(DataTextField))))
            End If
            ' Clears the filter after use so the shared view is not left narrowed. This also
            ' removes any filter the view carried before this call.
            objView.RowFilter = ""
        End If
    End Sub
End Class
''' <summary>
''' Renders its items as a single row of clickable cells. A click posts back the item index,
''' which becomes the selected index; the page control whose ID is the clicked item's Value is
''' shown, and the controls named by the other items are hidden.
''' </summary>
Public Class CXTabControl : Inherits ListControl
    Implements IPostBackEventHandler
    '
    ' declaration
    Private mobjTable As Table
    '
    ' implementation 
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        ' The argument is the cell index written in CreateChildControls, converted here from a
        ' string to the integer index.
        SelectedIndex = eventArgument
        Dim objItems As ListItem
        ' Each item's Value is the ID of a control that the page, or else this control's naming
        ' container, can find; an item whose control is not found is skipped.
        Try
            For Each objItems In Items
                Dim ctl As Control = Me.Page.FindControl(objItems.Value)
                If ctl Is Nothing AndAlso Not Me.NamingContainer Is Nothing Then ctl = Me.NamingContainer.FindControl(objItems.Value)
                If Not ctl Is Nothing Then ctl.Visible = objItems.Selected
            Next
        Catch
        End Try
        ' Raised after visibility is updated, so handlers see both the new selection and the
        ' new visibility.
        OnSelectedIndexChanged(EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Builds a one-row table with one cell per item. The selected index gets the
    ''' clsTabSelected class and every other cell gets clsTab, so the page stylesheets must
    ''' define both.
    ''' </summary>
    Protected Overloads Overrides Sub CreateChildControls()
        Dim objNewRow As New TableRow
        Dim objCell As TableCell
        Dim objTabItem As ListItem
        Dim i As Integer
        mobjTable = New Table
        mobjTable.CellPadding = 2
        mobjTable.CellSpacing = 0
        ' Table style and colours are set inline here, not taken from the control's own style
        ' properties.
        mobjTable.Attributes.Add("style", "BEHAVIOR: url(#default#savehistory); COLOR: #ffffff")
        mobjTable.Attributes.Add("bgColor", "#6699cc")

        mobjTable.Rows.Add(objNewRow)
        For i = 0 To Items.Count - 1
            objTabItem = Items(i)
            objCell = New TableCell()
            If i = SelectedIndex Then
                objCell.CssClass = "clsTabSelected"
            Else
                objCell.CssClass = "clsTab"
            End If
            ' Item text is HTML-encoded and padded with a space on each side.
            objCell.Text = " " & System.Web.HttpUtility.HtmlEncode(objTabItem.Text) & " "
            ' The postback reference carries the loop index i, which RaisePostBackEvent later
            ' receives as eventArgument.
            objCell.Attributes.Add("OnClick", "jscript:" & Page.GetPostBackEventReference(Me, i))
            objNewRow.Cells.Add(objCell)
        Next
        '
        ' add table into control
        Controls.Add(mobjTable)
    End Sub
    ''' <summary>
    ''' Writes only the table built in CreateChildControls, so nothing is output before the
    ''' child controls exist, and the control's own tag and attributes are never rendered.
    ''' </summary>
    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        If Not mobjTable Is Nothing Then
            mobjTable.RenderControl(writer)
        End If
    End Sub
End Class
''' <summary>
''' Handler signature for toolbar events, taking the sender and a CXToolbarEventArgs.
''' </summary>
<Serializable()> Public Delegate Sub CXToolbarEventHandler(ByVal sender As Object, ByVal e As CXToolbarEventArgs)

Partial Public Class SwitchboardItem : Inherits CXViewStateItemBase
    Friend Owner As SwitchboardItems
    ''' <summary>
    ''' Only arguments that are not Nothing are written. Passing Nothing leaves that key absent
    ''' from view state, so its getter keeps returning the default.
    ''' </summary>
    Sub New(ByVal sText As String, ByVal sImage As String, ByVal sTargetUrl As String)
        MyBase.new()
        Owner = Nothing
        If Not sText Is Nothing Then Text = sText
        If Not sImage Is Nothing Then Image = sImage
        If Not sTargetUrl Is Nothing Then TargetUrl = sTargetUrl
    End Sub
    Sub New()
        MyBase.new()
        Owner = Nothing
    End Sub
    ''' <summary>
    ''' Every property of this class keeps its value in the item's own StateBag and returns a
    ''' default when the key was never set: True for Visible and an empty string for the text
    ''' properties.
    ''' </summary>
    <DefaultValue(True)> Public Property Visible() As Boolean
        Get
            Dim objValue As Object
            objValue = ViewState("Visible")
            If objValue Is Nothing Then
                Return True
            Else
                Return CType(objValue, Boolean)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ViewState("Visible") = Value
        End Set
    End Property
    Public Property Tag() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Tag")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Tag") = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns an empty string when no ID has been stored.
    ''' </summary>
    <DefaultValue("Item")> Public Property ID() As String
        Get
            Dim objValue As Object
            objValue = ViewState("ID")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("ID") = Value
        End Set
    End Property
    Public Property Text() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Text")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Text") = Value
        End Set
    End Property
    Public Property Image() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Image")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Image") = Value
        End Set
    End Property
    Public Property TargetUrl() As String
        Get
            Dim objValue As Object
            objValue = ViewState("TargetUrl")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("TargetUrl") = Value
        End Set
    End Property
End Class

Partial Public Class SwitchboardGroup : Inherits CXViewStateItemBase : Implements INamingContainer
    Friend Owner As SwitchboardGroups
    Private mItems As SwitchboardItems
    Private mobjTemplate As ITemplate

    ' internal object 
    <PersistenceMode(PersistenceMode.InnerProperty), DefaultValue(""), Category("Data"), TemplateContainerAttribute(GetType(SWPanel))> Public Property ItemTemplate() As ITemplate
        Get
            Return mobjTemplate
        End Get
        Set(ByVal Value As ITemplate)
            mobjTemplate = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only. Both constructors create the collection and pass this group to it.
    ''' </summary>
    <PersistenceMode(PersistenceMode.InnerProperty), DefaultValue(""), Category("Data")> Public ReadOnly Property Items() As SwitchboardItems
        Get
            Return mItems
        End Get
    End Property
    Sub New(ByVal sText As String)
        MyBase.new()
        Owner = Nothing
        ' Text is assigned even when sText is Nothing, unlike the item constructor, which
        ' skips Nothing arguments.
        Text = sText
        mItems = New SwitchboardItems(Me)
    End Sub
    Sub New()
        MyBase.new()
        Owner = Nothing
        mItems = New SwitchboardItems(Me)
    End Sub
    ''' <summary>
    ''' These properties follow the same stored-or-default pattern as SwitchboardItem, with True
    ''' or an empty string as the default.
    ''' </summary>
    <DefaultValue(True)> Public Property Visible() As Boolean
        Get
            Dim objValue As Object
            objValue = ViewState("Visible")
            If objValue Is Nothing Then
                Return True
            Else
                Return CType(objValue, Boolean)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ViewState("Visible") = Value
        End Set
    End Property
    Public Property Tag() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Tag")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Tag") = Value
        End Set
    End Property
    <DefaultValue("Group")> Public Property ID() As String
        Get
            Dim objValue As Object
            objValue = ViewState("ID")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("ID") = Value
        End Set
    End Property
    Public Property Text() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Text")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Text") = Value
        End Set
    End Property
    Public Property Image() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Image")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Image") = Value
        End Set
    End Property
    '
    ' define methods and functions
    Protected Overrides Sub LoadViewState(ByVal savedState As Object)
        Dim objBaseState As Object = Nothing
        Dim objCustomState As Object() = Nothing

        ' Expects the two-slot array produced by SaveViewState: slot 0 holds the base StateBag
        ' and slot 1 holds the Items collection. Any other length throws.
        If (Not savedState Is Nothing) Then
            objCustomState = CType(savedState, Object())
            If (objCustomState.Length <> 2) Then Throw New ArgumentException("Invalid view state")
            objBaseState = objCustomState(0)
        End If

        ' The base state is always loaded, with Nothing when no state was saved, before the
        ' collection is restored.
        MyBase.LoadViewState(objBaseState)
        If objCustomState Is Nothing Then Exit Sub
        If Not objCustomState(1) Is Nothing Then
            CType(mItems, System.Web.UI.IStateManager).LoadViewState(objCustomState(1))
        End If
    End Sub
    Protected Overrides Sub TrackViewState()
        ' Starts tracking on both the group's own state and its item collection, so changes
        ' made after this point are saved for each.
        MyBase.TrackViewState()
        If mItems IsNot Nothing Then
            CType(mItems, System.Web.UI.IStateManager).TrackViewState()
        End If
    End Sub
    Protected Overrides Function SaveViewState() As Object
        ' A two-element array (indices 0 and 1): base state first and item state second, the
        ' order in which LoadViewState reads it back.
        Dim objCustomState(1) As Object ' Create an array of states
        Dim i As Integer

        objCustomState(0) = MyBase.SaveViewState()
        If Not mItems Is Nothing Then
            objCustomState(1) = CType(mItems, System.Web.UI.IStateManager).SaveViewState
        Else
            objCustomState(1) = Nothing
        End If

        ' Returns the array if either slot holds state and Nothing otherwise, so an unchanged
        ' group adds nothing to the page's view state.
        For i = 0 To 1
            If Not objCustomState(i) Is Nothing Then
                Return objCustomState
            End If
        Next i
        Return Nothing
    End Function
End Class

<ParseChildren(True)> Partial Public Class CXToolbarButton : Inherits CXViewStateItemBase
    Public Enum CXToolbarButtonStyleConstants : ctbsButton : ctbsText : End Enum
    Friend Owner As CXToolbarButtons
    Sub New()
        MyBase.New()
        Owner = Nothing
    End Sub
    ''' <summary>
    ''' Returns ctbsButton when no style has been stored.
    ''' </summary>
    Public Property ButtonStyle() As CXToolbarButtonStyleConstants
        Get
            Dim objValue As Object
            objValue = ViewState("ButtonStyle")
            If objValue Is Nothing Then
                Return CXToolbarButtonStyleConstants.ctbsButton
            Else
                Return CType(objValue, CXToolbarButtonStyleConstants)
            End If
        End Get
        Set(ByVal Value As CXToolbarButtonStyleConstants)
            ViewState("ButtonStyle") = Value
        End Set
    End Property
    ''' <summary>
    ''' Enabled, Visible and the string properties below use the same stored-or-default pattern,
    ''' with True or an empty string as the default.
    ''' </summary>
    <DefaultValue(True)> Public Property Enabled() As Boolean
        Get
            Dim objValue As Object
            objValue = ViewState("Enabled")
            If objValue Is Nothing Then
                Return True
            Else
                Return CType(objValue, Boolean)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ViewState("Enabled") = Value
        End Set
    End Property
    <DefaultValue(True)> Public Property Visible() As Boolean
        Get
            Dim objValue As Object
            objValue = ViewState("Visible")
            If objValue Is Nothing Then
                Return True
            Else
                Return CType(objValue, Boolean)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ViewState("Visible") = Value
        End Set
    End Property
    Public Property Tag() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Tag")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Tag") = Value
        End Set
    End Property
    <DefaultValue("Button")> Public Property ID() As String
        Get
            Dim objValue As Object
            objValue = ViewState("ID")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("ID") = Value
        End Set
    End Property
    Public Property Text() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Text")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Text") = Value
        End Set
    End Property
    Public Property Image() As String
        Get
            Dim objValue As Object
            objValue = ViewState("Image")
            If objValue Is Nothing Then
                Return String.Empty
            Else
                Return CType(objValue, String)
            End If
        End Get
        Set(ByVal Value As String)
            ViewState("Image") = Value
        End Set
    End Property
End Class
Partial Public Class CXViewStateItemBase : Implements IStateManager
    Private _viewState As StateBag
    Private _isTrackingViewState As Boolean

    Sub New()
        MyBase.New()
    End Sub
    '
    ' implementation
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Protected Overridable ReadOnly Property ViewState() As StateBag
        Get
            ' The StateBag is created on first access. If tracking has already begun, the new
            ' bag starts tracking at once, so values set from then on are marked dirty and
            ' saved.
            If _viewState Is Nothing Then
                ' Passing False to the StateBag makes its key lookups case-sensitive.
                _viewState = New StateBag(False)

                If IsTrackingViewState Then
                    CType(_viewState, IStateManager).TrackViewState()
                End If
            End If
            Return _viewState
        End Get
    End Property
    Protected Overridable ReadOnly Property IsTrackingViewState() As Boolean Implements IStateManager.IsTrackingViewState
        Get
            ' This flag is set only in TrackViewState.
            Return _isTrackingViewState
        End Get
    End Property
    Protected Overridable Sub LoadViewState(ByVal state As Object) Implements IStateManager.LoadViewState
        CType(ViewState, IStateManager).LoadViewState(state)
    End Sub
    Protected Overridable Function SaveViewState() As Object Implements IStateManager.SaveViewState
        ' Returns Nothing when no property was ever touched, because the bag was never
        ' created.
        If _viewState IsNot Nothing Then
            Return CType(_viewState, IStateManager).SaveViewState()
        End If
        Return Nothing
    End Function
    Protected Overridable Sub TrackViewState() Implements IStateManager.TrackViewState
        ' The flag is set first so that a StateBag created later by the ViewState getter also
        ' starts tracking.
        _isTrackingViewState = True

        If _viewState IsNot Nothing Then
            CType(_viewState, IStateManager).TrackViewState()
        End If
    End Sub
    ' support methods
    Protected Friend Sub SetDirty()
        ' Marks every stored key dirty so that the next SaveViewState writes all current
        ' values, including those set before tracking began, which a StateBag would otherwise
        ' leave out.
        Dim objKey As String
        ' Reading ViewState here creates the bag if needed, so _viewState is set before the
        ' loop body uses it.
        For Each objKey In ViewState.Keys
            _viewState.SetItemDirty(objKey, True)
        Next
    End Sub
End Class

Partial Public Class CXSearch : Inherits WebControl
    Implements IPostBackEventHandler
    ''' <summary>
    ''' A nested settings object that the designer shows as an expandable property. Each of its
    ''' four properties is a Unit held in the object's own view state and returns Unit.Empty
    ''' when unset.
    ''' </summary>
    <Serializable(), PersistenceMode(PersistenceMode.InnerProperty), TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class CXColumnWidth : Inherits CXViewStateItemBase
        
        Public Sub New()
        End Sub

        ''' <summary>
        ''' NotifyParentProperty makes a designer change here mark the owning property as
        ''' changed.
        ''' </summary>
        <NotifyParentProperty(True), DefaultValue(GetType(Unit), "")> Public Property FieldName() As Unit
            Get
                Dim objValue As Object
                objValue = ViewState("FieldName")
                If objValue Is Nothing Then
                    Return Unit.Empty
                Else
                    Return CType(objValue, Unit)
                End If
            End Get
            Set(ByVal Value As Unit)
                ViewState("FieldName") = Value
            End Set
        End Property

        <NotifyParentProperty(True), DefaultValue(GetType(Unit), "")> Public Property [Operator]() As Unit
            Get
                Dim objValue As Object
                objValue = ViewState("Operator")
                If objValue Is Nothing Then
                    Return Unit.Empty
                Else
                    Return CType(objValue, Unit)
                End If
            End Get
            Set(ByVal Value As Unit)
                ViewState("Operator") = Value
            End Set
        End Property

        <NotifyParentProperty(True), DefaultValue(GetType(Unit), "")> Public Property Value1() As Unit
            Get
                Dim objValue As Object
                objValue = ViewState("Value1")
                If objValue Is Nothing Then
                    Return Unit.Empty
                Else
                    Return CType(objValue, Unit)
                End If
            End Get
            Set(ByVal Value As Unit)
                ViewState("Value1") = Value
            End Set
        End Property

        <NotifyParentProperty(True), DefaultValue(GetType(Unit), "")> Public Property Value2() As Unit
            Get
                Dim objValue As Object
                objValue = ViewState("Value2")
                If objValue Is Nothing Then
                    Return Unit.Empty
                Else
                    Return CType(objValue, Unit)
                End If
            End Get
            Set(ByVal Value As Unit)
                ViewState("Value2") = Value
            End Set
        End Property
    End Class
End Class
