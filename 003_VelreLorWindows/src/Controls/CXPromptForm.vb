Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.DataStoreEngine
Imports VelreLor.Windows.Forms
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout.Filters
Imports VelreLor.BusinessObject.CustomAttribute
Imports CSLA

Namespace Controls
''' <summary>
''' A lookup field with a text box docked on the left for typing a search value, and an
''' owner-painted area to the right of the splitter that shows the caption and a combo button in the
''' last 16 pixels. Before Init runs, the object name and caption property are Nothing, which VB
''' compares equal to an empty string, so every lookup returns Nothing and the caption is just Text.
''' </summary>
Public Class CXPromptForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised just before the selection window opens, with fresh event args whose _filters value is
    ''' then passed to CallPromptForm.
    ''' </summary>
    Public Event CXPromptFormClicked As CXPromptFormClickedHanlder

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region "Members --------------------------------------------------------------------------------------"

    ''' <summary>
    ''' Set only by Init; it resolves the object type name and opens the selection window, so the
    ''' button must not be pressed before Init.
    ''' </summary>
    Private mobjCallee As IWindowsAppManager
    ''' <summary>
    ''' True while the mouse is pressed on the combo button so it paints as pushed; mouse up or
    ''' leave clears it.
    ''' </summary>
    Private mDrop As Boolean = False

    Private mstrObjectName As String
    Private mstrBoundProperty As String
    ''' <summary>
    ''' Property whose value becomes the caption; when empty, the caption is simply Text.
    ''' </summary>
    Private mstrReplaceProperty As String
    Private mstrSearchProperty As String

    Private mstrOldText As String
    Private mstrCaption As String

    ''' <summary>
    ''' Blocks txtSearch_TextChanged while FindCaption writes to the search box, so that write does
    ''' not start another search.
    ''' </summary>
    Private mblnLoading As Boolean
    ''' <summary>
    ''' Set after the user types, so the next FindCaption leaves the search box alone; FindCaption
    ''' always clears it again.
    ''' </summary>
    Private mblnFromSearch As Boolean = False

#End Region

#Region "Private Methods ------------------------------------------------------------------------------"

    ''' <summary>
    ''' Builds one equality filter on the database column mapped to PropertyName by
    ''' CXDBFieldAttribute. It calls the static LoadList(filters, 0) on the type named by
    ''' mstrObjectName and returns the first record, or Nothing.
    ''' </summary>
    Private Function SearchIt(ByVal PropertyName As String, ByVal PropertyValue As Object) As BusinessBaseDerived

        If mstrObjectName = String.Empty Then Return Nothing
        If PropertyValue = String.Empty Then Return Nothing

        Dim objType As Type = mobjCallee.TypeFromString(mstrObjectName)
        Dim objPropInfo As Reflection.PropertyInfo = objType.GetProperty(PropertyName)
        Dim objDBFieldInfo As CXDBFieldAttribute = _
               CXDBFieldAttribute.GetDBFieldInfo(objPropInfo)
        Dim objFilters As New CXFilters
        Dim objRangeFilter As New CXRangeFilter

        With objRangeFilter
            .ColumnName = objDBFieldInfo.DBFieldName
            .Operator = ConditionOperator.EqualTo
            .Value1 = PropertyValue
        End With
        objFilters.Add(objRangeFilter)

        Try
            Dim objColl As BusinessCollectionBase = _
              ReflectionHelper.CallStaticMethod(objType, "LoadList", _
                   New Object() {objFilters, 0})
            ' With no match it returns Nothing; with several matches only the first is used.
            If Not objColl.Count > 0 Then Return Nothing
            Return CType(objColl, System.ComponentModel.IBindingList).Item(0)
        Catch
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' False looks up the typed search text by the search property; True looks up the bound value
    ''' in Text by the bound property.
    ''' </summary>
    Private Sub FindCaption(ByVal blnbound As Boolean)
        Dim objFound As BusinessBaseDerived
        If Not blnbound Then
            objFound = SearchIt(mstrSearchProperty, txtSearch.Text)
        Else
            objFound = SearchIt(mstrBoundProperty, Me.Text)
        End If
        FindCaption(objFound)
    End Sub

    ''' <summary>
    ''' Sets mstrCaption from a looked-up record. For example, a found record gives its caption
    ''' property value, a missing record gives "(Not Found)", and a failed read falls back to Text.
    ''' </summary>
    Private Sub FindCaption(ByVal Searched As BusinessBaseDerived)

        If Not mstrReplaceProperty = "" Then
            Try
                Dim objFound As BusinessBaseDerived = Searched
                mblnLoading = True
                If Not objFound Is Nothing Then
                    mstrCaption = ReflectionHelper.GetPropertyValue(objFound, mstrReplaceProperty, Nothing)
                    ' Skipped right after user typing so the text being entered is not replaced by
                    ' the record's stored search value.
                    If Not mblnFromSearch Then
                        txtSearch.Text = ReflectionHelper.GetPropertyValue(objFound, mstrSearchProperty, Nothing)
                    End If
                Else
                    mstrCaption = "(Not Found)"
                    If Not mblnFromSearch Then
                        txtSearch.Text = Me.Text
                    End If
                End If
                mblnLoading = False
            Catch
                mblnLoading = False
                mstrCaption = Me.Text
            End Try
        Else
            mstrCaption = Me.Text
        End If

        ' Clearing the flag here means only one FindCaption call after typing skips syncing the
        ' search box.
        mstrOldText = Me.Text
        mblnFromSearch = False

    End Sub

#End Region

#Region "Public Methods -------------------------------------------------------------------------------"

    ''' <summary>
    ''' An empty search property falls back to the bound property, so Init(mgr, "X", "Code", "Name",
    ''' "") both searches and binds on Code. The caption is looked up from the current Text, then
    ''' RePaintIt looks it up again from the synced search text.
    ''' </summary>
    Public Sub Init(ByVal vData As IWindowsAppManager, _
                    ByVal strObjectName As String, _
                    ByVal strBoundProperty As String, _
                    ByVal strReplaceProperty As String, _
                    ByVal strSearchProperty As String)

        mobjCallee = vData
        mstrObjectName = strObjectName
        mstrBoundProperty = strBoundProperty
        mstrReplaceProperty = strReplaceProperty
        If Not strSearchProperty = String.Empty Then
            mstrSearchProperty = strSearchProperty
        Else
            mstrSearchProperty = mstrBoundProperty
        End If

        FindCaption(True)
        RePaintIt()

    End Sub

#End Region

#Region "Properties -----------------------------------------------------------------------------------"

    ''' <summary>gets or sets the width of the searchable field of the dropdown
    ''' doesn't take into account the width of the dropdown button</summary>
    ''' <remarks>this can also be set from the user control's designer LayoutWidth method. it is
    ''' present through reflection on the 'userwidth' property. Any value from the layout is overwritten
    ''' by user modification of the search box. This layout can be itself overwritten at a later time from
    ''' the designer and not from the user modification of the search box</remarks>
    Public Property SearchFieldWidth() As Integer
        Get
            Return Me.txtSearch.Width
        End Get
        Set(ByVal Value As Integer)
            ' The splitter and caption area follow the docked text box, so a width change must
            ' repaint.
            Me.txtSearch.Width = Value
            RePaintIt()
        End Set
    End Property

#End Region

#Region "Overrides ------------------------------------------------------------------------------------"

    ''' <summary>
    ''' With the default 328x24 size, a 72-wide text box and a 6-wide splitter, intSep is 78, the
    ''' caption starts at x 79, and the button occupies x 312 to 328.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim objGr As Graphics = e.Graphics
        Dim intSep As Integer = spMain.Location.X + spMain.Size.Width
        Dim objBr As SolidBrush = New SolidBrush(SystemColors.Control)

        objGr.FillRectangle(objBr, 0, 0, Me.ClientSize.Width, Me.ClientSize.Height)
        'point '0 2' does not like the updating of the edit control...
        'so let's fill it anyway
        objBr.Dispose()

        Dim objRC As Rectangle = New Rectangle(intSep, 0, Me.ClientSize.Width - 16, Me.ClientSize.Height)
        ControlPaint.DrawBorder3D(objGr, objRC, Border3DStyle.Sunken)

        Dim objNewBr As SolidBrush = New SolidBrush(Me.ForeColor)
        Dim objDrawSize As SizeF = objGr.MeasureString(mstrCaption, Me.Font)
        ' The caption is centred vertically: (24 - measured height) / 2.
        objGr.DrawString(mstrCaption, Me.Font, objNewBr, intSep + 1, (Me.Height - objDrawSize.Height) / 2)
        objNewBr.Dispose()

        objRC = New Rectangle(Me.ClientSize.Width - 16, 1, 16, Me.ClientSize.Height - 2)
        If mDrop Then
            ControlPaint.DrawComboButton(objGr, objRC, ButtonState.Pushed)
        Else
            ControlPaint.DrawComboButton(objGr, objRC, ButtonState.Normal)
        End If

    End Sub

    ''' <summary>
    ''' The Control.Text setter raises TextChanged when the value changes, so assigning Text runs
    ''' OnTextChanged's lookup by bound value, then RePaintIt's lookup by search text.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(True)> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get

        Set(ByVal Value As String)
            MyBase.Text = Value
            RePaintIt()
        End Set

    End Property

    ''' <summary>
    ''' Only a press inside the 16-pixel button rectangle opens the selection window, placed between
    ''' the screen points of the control's top-left and the button's bottom-right.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim objGr As Graphics = Me.CreateGraphics()
        Dim ObjRC As Rectangle
        ObjRC = New Rectangle(Me.ClientSize.Width - 16, 1, 16, Me.ClientSize.Height - 2)
        Dim obcArgs As CXPromptFormEventArgs
        Dim objObject() As Object

        If ObjRC.Contains(New Point(e.X, e.Y)) Then
            mDrop = True
            RePaintIt()
            ' Three slots: bound value, caption and search text; only the first is filled before
            ' the call, and all three are read back when CallPromptForm returns True.
            ReDim objObject(2)
            obcArgs = New CXPromptFormEventArgs
            objObject(0) = Me.Text
            RaiseEvent CXPromptFormClicked(Me, obcArgs)
            If mobjCallee.CallPromptForm(mstrObjectName, mstrBoundProperty, mstrReplaceProperty, mstrSearchProperty, _
                        Me.PointToScreen(New Point(0, ObjRC.Top - 2)), Me.PointToScreen(New Point(ObjRC.Right, ObjRC.Bottom + 2)), _
                        objObject, obcArgs._filters) Then
                Me.Text = CStr(objObject(0))
                mstrCaption = CStr(objObject(1))
                txtSearch.Text = CStr(objObject(2))
                Me.Refresh()
                ' Raises TextChanged even when the chosen value equals the old one, because the
                ' Text setter raises it only on a change.
                Me.OnTextChanged(EventArgs.Empty)
                MyBase.OnValidated(e)
                Me.Select()
                ' Focuses this control, then sends Tab so focus moves to the next control in tab
                ' order.
                SendKeys.SendWait(vbTab)
            End If
        End If

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        mDrop = False
        RePaintIt()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        mDrop = False
        RePaintIt()
    End Sub
#End Region

    ''' <summary>
    ''' The help string is set on the search box only; the designer turns off help display for the
    ''' control itself.
    ''' </summary>
    Private Sub CXPromptForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hp.SetHelpString(txtSearch, "Enter to search here...")
    End Sub

    ''' <summary>
    ''' A match sets Text to the record's bound value. When nothing matches and the search and bound
    ''' properties are the same, the typed text becomes the value; otherwise Text stays as it was.
    ''' The flag is set after that assignment, so it affects the next FindCaption call.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        If mblnLoading Then Return
        Dim objFound As BusinessBaseDerived = SearchIt(mstrSearchProperty, txtSearch.Text)

        If Not objFound Is Nothing Then
            Me.Text = CStr(ReflectionHelper.GetPropertyValue(objFound, mstrBoundProperty, Nothing))
        ElseIf mstrSearchProperty = mstrBoundProperty Then
            Me.Text = txtSearch.Text
        End If

        mblnFromSearch = True

    End Sub

#Region "Redefine order"

    ''' <summary>
    ''' Invalidate followed by Update paints at once instead of waiting for the message queue.
    ''' </summary>
    Private Sub RePaintIt()
        FindCaption(False)
        Me.Invalidate()
        Me.Update()
    End Sub

    Private Sub RePaintIt(ByVal Searched As BusinessBaseDerived)
        FindCaption(Searched)
        Me.Invalidate()
        Me.Update()
    End Sub

#End Region

    ''' <summary>
    ''' Subscribers receive TextChanged first; then the caption is looked up from the new bound
    ''' value and painted.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        FindCaption(True)
        Me.Invalidate()
        Me.Update()
    End Sub
End Class
End Namespace
