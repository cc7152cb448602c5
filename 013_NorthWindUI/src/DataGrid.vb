Imports VelreLor.BusinessObject
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Controls.DataGrid
Imports VelreLor.Configuration

Public Class DataGrid
    Implements VelreLor.Windows.Forms.IGrid
    Public Event SelectedRowChanged As VelreLor.Windows.Forms.GridRowSelectedEventHandler Implements VelreLor.Windows.Forms.IGrid.SelectedRowChanged

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private mobjApp As VelreLor.Windows.Forms.IWindowsAppManager = [Global].MainForm
    Private mstrNavigate As String = ConfigurationSettings.AppSettings("NavigationString ")

    ''' <summary>
    ''' Hidden from the designer and the property grid, so the data source is never saved in
    ''' generated code. The getter returns the bound list cast to CSLA.Core.SortableCollectionBase,
    ''' and the setter hands the value to the base grid unchanged.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property DataSource() As Object Implements VelreLor.Windows.Forms.IGrid.DataSource
        Get
            Return CType(MyBase.DataSource, CSLA.Core.SortableCollectionBase)
        End Get
        Set(ByVal Value As Object)
            MyBase.DataSource = Value
        End Set
    End Property

    Public ReadOnly Property GridPositions() As ArrayList Implements VelreLor.Windows.Forms.IGrid.GridPositions
        Get

        End Get
    End Property
    Public Sub FormatGrid() Implements VelreLor.Windows.Forms.IGrid.FormatGrid

        Me.BackgroundColor = System.Drawing.SystemColors.Window
        Me.CaptionBackColor = System.Drawing.SystemColors.ControlDark
        Me.AllowSorting = True
        Dim objTableStyle As DataGridTableStyle
        Dim strName As String

        ' The business type of the grid's own collection picks the layout entry. The business type
        ' of the container form's collection decides whether this grid is the form's main list or
        ' a child grid.
        Dim GridType As Type = CType(MyBase.DataSource, ICXBusinessCollectionBase).BusinessType
        Dim FormType As Type = CType(Me.GetContainerForm.DataSource, ICXBusinessCollectionBase).BusinessType
        Dim objField As CXField
        Dim objClassObjectLay As CXObjectLay = mobjApp.GetLayout().CXObjectLays(GridType.Name)

        objTableStyle = New DataGridTableStyle

        ' Earlier styles are removed first, so calling FormatGrid again replaces the layout
        ' instead of adding a second table style.
        Me.TableStyles.Clear()


        ' When both types match, the grid is the form's main list and uses the "<Type>_List__"
        ' column list. Otherwise it shows a child collection, and the key joins both names: an
        ' Order grid on a Customer form reads "Order_Customer".
        If GridType Is FormType Then
            strName = GridType.Name & "_List__"
            Me.CaptionText = objClassObjectLay.ColCaptionText
            Me.CaptionVisible = True
        Else
            strName = GridType.Name & "_" & FormType.Name
            Me.CaptionVisible = False
        End If


        If (objClassObjectLay.UseOddEvenColor) Then
            objTableStyle.BackColor = objClassObjectLay.OddColor
            objTableStyle.AlternatingBackColor = objClassObjectLay.EvenColor
        End If
        If Not Me.Font Is Nothing Then objTableStyle.HeaderFont = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        ' The grid applies a table style only when its MappingName matches the bound list's name,
        ' which is taken here from the collection's runtime type name.
        objTableStyle.MappingName = MyBase.DataSource.GetType.Name
        objTableStyle.GridColumnStyles.Clear()

        For Each objField In objClassObjectLay.ColumnLists(strName).FieldColumns
            Dim objColumn As DataGridColumnStyle
            Select Case objField.FieldControlCategory
                Case FieldControlCategoryEnum.CheckBox
                    objColumn = New DataGridBoolColumn
                    With CType(objColumn, DataGridBoolColumn)
                        .AllowNull = False
                    End With
                Case FieldControlCategoryEnum.Date
                    objColumn = New DataGridDateTimePickerColumn("Long Date")
                Case FieldControlCategoryEnum.Time
                    objColumn = New DataGridDateTimePickerColumn("Short Time")
                Case FieldControlCategoryEnum.ComboBox
                    objColumn = New DataGridComboBoxColumn
                    With CType(objColumn, DataGridComboBoxColumn)
                        ' The lookup view's filter is cleared so the drop-down can show every
                        ' stored value. This keeps existing rows from showing blanks when their
                        ' value falls outside a previous filter.
                        Dim FieldLookupDomain As DataView = objField.FieldLookupDomain(Nothing, 0)
                        FieldLookupDomain.RowFilter = String.Empty
                        .DataSource = FieldLookupDomain
                        ' The lookup table must hold at least two columns: the first holds the
                        ' stored key and the second holds the text shown to the user.
                        .ValueMember = FieldLookupDomain.Table.Columns(0).ColumnName
                        .DisplayMember = FieldLookupDomain.Table.Columns(1).ColumnName
                    End With
                Case FieldControlCategoryEnum.Image
                    objColumn = New DataGridImageColumn
                Case Else
                    objColumn = New DataGridTextBoxColumn
                    If objField.FieldFormat <> Nothing Then CType(objColumn, DataGridTextBoxColumn).Format = objField.FieldFormat
            End Select

            ' Align values other than these three leave the column's default alignment.
            Select Case objField.FieldControlAlign
                Case FieldControlAlignEnum.Center
                    objColumn.Alignment = HorizontalAlignment.Center
                Case FieldControlAlignEnum.Left
                    objColumn.Alignment = HorizontalAlignment.Left
                Case FieldControlAlignEnum.Right
                    objColumn.Alignment = HorizontalAlignment.Right
            End Select

            objColumn.Width = objField.Width
            ' An empty NullText shows missing values as blank cells instead of the grid's default
            ' "(null)".
            objColumn.NullText = String.Empty
            objColumn.HeaderText = objField.FieldCaptionText
            objColumn.ReadOnly = objField.FieldReadOnly
            ' Binds the column to the business object property that has this name.
            objColumn.MappingName = objField.FieldName
            objTableStyle.GridColumnStyles.Add(objColumn)
        Next

        Me.TableStyles.Add(objTableStyle)

    End Sub

    Public Sub DeleteObject() Implements VelreLor.Windows.Forms.IGrid.DeleteObject
        ' Removes the business object at the current row straight from the bound collection. The
        ' grid then redraws from the changed list.
        CType(MyBase.DataSource, BusinessCollectionBaseDerived).RemoveAt(Me.CurrentRowIndex)
    End Sub

    Public Property Deletable() As Boolean Implements VelreLor.Windows.Forms.IGrid.Deletable
        Get

        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property
    Private Function GetContainerForm() As CXWinFormBase
        ' Walks up the parent chain from the containing control. Each failed cast throws, and the
        ' Catch moves one level up, so the first ancestor that is a CXWinFormBase is returned.
        Dim objControl As Control = CType(Me.GetContainerControl, Control)
        While (True)
            Try
                Return CType(objControl, CXWinFormBase)
            Catch
                objControl = objControl.Parent
            End Try
        End While
    End Function

    Public Property Editable() As Boolean Implements VelreLor.Windows.Forms.IGrid.Editable
        Get
            Return Not Me.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this overwrites every column's ReadOnly, including the per-field values set
            ' by FormatGrid. Setting True therefore makes even read-only layout fields editable
            ' until FormatGrid runs again. Table styles added later don't get the flag themselves
            ' and rely on the grid-level ReadOnly.
            Me.ReadOnly = Not Value
            ' Mono's grid keeps the rows it built before, so an empty list would get no new-row line.
            If Not Me.ListManager Is Nothing AndAlso Me.ListManager.Count = 0 Then Me.ListManager.Refresh()
            For Each objTableStyle As DataGridTableStyle In Me.TableStyles
                objTableStyle.ReadOnly = Not Value
                For Each objColumnStyle As DataGridColumnStyle In objTableStyle.GridColumnStyles
                    objColumnStyle.ReadOnly = Not Value
                Next
            Next
        End Set
    End Property

    Private Sub DataGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        Try
            Dim objForm As CXWinFormBase = GetContainerForm()
            Dim ptLocation As Point
            Dim info As System.Windows.Forms.DataGrid.HitTestInfo
            ' The cursor position is in screen coordinates, so it is converted to grid coordinates
            ' before the hit test.
            ptLocation = Me.PointToClient(Cursor.Position)
            info = Me.HitTest(ptLocation.X, ptLocation.Y)

            Select Case info.Type
                Case System.Windows.Forms.DataGrid.HitTestType.Cell
                    ' On a list form, a double-click edits the current record.
                    If TypeOf objForm Is frmObjectList Then
                        objForm.Edit()
                    ElseIf TypeOf objForm Is CXDataForm AndAlso objForm.DataSource IsNot MyBase.DataSource Then
                        CType(objForm, CXDataForm).EditChild()
                    End If
                Case System.Windows.Forms.DataGrid.HitTestType.RowHeader
                    If TypeOf objForm Is frmObjectList Then
                        objForm.Edit()
                    ElseIf TypeOf objForm Is CXDataForm AndAlso objForm.DataSource IsNot MyBase.DataSource Then
                        CType(objForm, CXDataForm).EditChild()
                    End If
            End Select

        Catch ex As Exception
            ' Errors are reported through ErrorMsg together with the grid type and handler name,
            ' so a double-click never raises them to the form.
            ErrorMsg(ex, Me.GetType, "DataGrid_DoubleClick")
        End Try
    End Sub

    Public Sub FindGridRow(ByVal ColName As String, ByVal value As Object) Implements VelreLor.Windows.Forms.IGrid.FindGridRow
        Dim index As Integer
        ' FindObject returns the position of the first object whose ColName property equals value,
        ' or -1 when none does. In that case the selection and scroll position stay as they were.
        index = CType(MyBase.DataSource, ICXBusinessCollectionBase).FindObject(ColName, value)
        If index <> -1 Then
            Me.CurrentRowIndex = index
            Me.Select(index)
            ' Passes the found index as the new scroll value, so a record found at index 40
            ' scrolls the grid to bring row 40 into view.
            Me.GridVScrolled(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, index))
        End If

    End Sub

    ''' <summary>
    ''' Fires on every current-cell change, including a move between columns in the same row, so
    ''' handlers can receive the same row index more than once.
    ''' </summary>
    Protected Overrides Sub OnCurrentCellChanged(ByVal e As System.EventArgs)
        MyBase.OnCurrentCellChanged(e)
        ' No SelectedRowChanged event is raised while the grid is unbound.
        If MyBase.DataSource Is Nothing Then Return
        RaiseEvent SelectedRowChanged(Me, New CurrentGridRowIndexEventArgs(Me.CurrentRowIndex))
    End Sub

    Private Function TypeInheritsFrom(ByVal TypeToCheck As Type, ByVal CheckAgainst As Type) As Boolean
        ' True only for strict subclasses; a type checked against itself returns False.
        Return TypeToCheck.IsSubclassOf(CheckAgainst)
    End Function

End Class
