Imports VelreLor.Windows.Forms

Partial Public Class frmProductBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm
    Implements IPrintableForm

    ''' <summary>
    ''' Designer controls exist only after InitializeComponent runs, so any code that touches them,
    ''' such as DataBind or Format, must come after this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The base bindings are set up first. Then each control is tied to one property of the current
    ''' Product, and the order-detail grid is pointed at that product's OrderDetails collection. An
    ''' exception inside the Try stops the remaining bindings and is reported through ErrorMsg
    ''' rather than passed to the caller.
    ''' </summary>
    Public Overrides Sub DataBind()

        ' This conversion of Current runs before the Try block, so the handler below does not
        ' catch a cast failure here.
        Dim objProductBase As NorthWind.BusinessObject.Product = Me.Current

        Try
            ' Binding in the base class runs before the field bindings below it.
            MyBase.DataBind()

            ' bind the controls to their business object field
            Me.BindField(Me.lstCategoryID, "SelectedValue", objProductBase, "CategoryID")
            Me.BindField(Me.chkDiscontinued, "Checked", objProductBase, "Discontinued")
            Me.BindField(Me.txtProductID, "Text", objProductBase, "ProductID")
            Me.BindField(Me.txtProductName, "Text", objProductBase, "ProductName")
            Me.BindField(Me.txtQuantityPerUnit, "Text", objProductBase, "QuantityPerUnit")
            Me.BindField(Me.txtReorderLevel, "Text", objProductBase, "ReorderLevel")
            ' Both list controls bind SelectedValue, so CategoryID and SupplierID receive the
            ' chosen item's value, not its display text.
            Me.BindField(Me.cboSupplierID, "SelectedValue", objProductBase, "SupplierID")
            Me.BindField(Me.txtUnitPrice, "Text", objProductBase, "UnitPrice")
            Me.BindField(Me.txtUnitsInStock, "Text", objProductBase, "UnitsInStock")
            Me.BindField(Me.txtUnitsOnOrder, "Text", objProductBase, "UnitsOnOrder")
            ''''''''''''''''''''''''''''''''''

            ' Bind all the Child grids
            CType(Me.gd__OrderDetail, VelreLor.Windows.Forms.IGrid).DataSource = objProductBase.OrderDetails

        Catch excp As Exception
            ' The routine name passed here identifies which override failed in the error report.
            ErrorMsg(excp, Me.GetType, "DataBind")
        End Try

    End Sub

    ''' <summary>
    ''' Field edit state is set first. Then the order-detail grid gets its inline insert, append and
    ''' remove permissions.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()

        ' Set the Fields avaliable to users
        FormatControlEditStatus(Nothing)

        ' Set the whether Inline Insert, Append and Remove are avaliable to users
        SetChildGridEditMode(Me.gd__OrderDetail)

    End Sub

    ''' <summary>
    ''' Each control is registered with its property name, its caption label, a formatter, an
    ''' optional item loader and an edit-state supporter. Only the category list and the supplier
    ''' combo get ComboListBoxLoader, which fills their pick lists. LoadLayout runs last, after
    ''' every control and the grid are formatted.
    ''' </summary>
    Public Overrides Sub Format()

        Try
            ' Call the base object to do Generic Formating
            MyBase.Format()

            ''''''''''''''''''''''''''''''''''
            MyBase.FormatControl(Me.lstCategoryID, "CategoryID", Me.lblCategoryID, AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.ComboListBoxLoader, AddressOf mControlHelper.EnabledSupporter)
            ' The check box passes Nothing for the label because its own Text serves as the
            ' caption.
            MyBase.FormatControl(Me.chkDiscontinued, "Discontinued", Nothing, AddressOf mControlHelper.CheckBoxFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            ' Text boxes use ReadOnlySupporter, while the list, combo and check box use
            ' EnabledSupporter.
            MyBase.FormatControl(Me.txtProductID, "ProductID", Me.lblProductID, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(Me.txtProductName, "ProductName", Me.lblProductName, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(Me.txtQuantityPerUnit, "QuantityPerUnit", Me.lblQuantityPerUnit, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(Me.txtReorderLevel, "ReorderLevel", Me.lblReorderLevel, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(Me.cboSupplierID, "SupplierID", Me.lblSupplierID, AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.ComboListBoxLoader, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(Me.txtUnitPrice, "UnitPrice", Me.lblUnitPrice, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(Me.txtUnitsInStock, "UnitsInStock", Me.lblUnitsInStock, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(Me.txtUnitsOnOrder, "UnitsOnOrder", Me.lblUnitsOnOrder, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            ''''''''''''''''''''''''''''''''''

            ' Set the ChildGrid's Table Tab to be the appropriate translations
            Me.tp__OrderDetail.Text = mobjApp.GetLayout.CXObjectLays(GetType(NorthWind.BusinessObject.OrderDetail).Name).ColCaptionText
            ''''''''''''''''''''''''''''''''''

            ' Format all the Child grids
            CType(Me.gd__OrderDetail, VelreLor.Windows.Forms.IGrid).FormatGrid()

            ' Set the Layout for this form
            Me.LoadLayout()

        Catch excp As Exception
            ErrorMsg(excp, Me.GetType, "Format")
        End Try

    End Sub

    ' using a Generic Tab Control inside the ChildForm we need to over-ride the selected grid
    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        ' Set the Edit Status of the grids(children)
        UpdateEditStatus()
    End Sub
    ''' <summary>
    ''' The selected tab page must hold its grid as its first control. If no tab is selected,
    ''' SelectedIndex is -1 and the indexer throws.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            Return Me.tabGrid.TabPages(Me.tabGrid.SelectedIndex).Controls(0)

        End Get
    End Property

    ''' <summary>
    ''' blnReset is passed straight to LoadOrderDetails.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)

        Dim objProduct As NorthWind.BusinessObject.Product = Me.Current

        ' Call the appropriate Child Collection Loaders
        objProduct.LoadOrderDetails(blnReset)

    End Sub
    ''' <summary>
    ''' Each change of the current product reloads its order details with blnReset left False.
    ''' </summary>
    Private Sub frmProduct_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        'Load all Children
        LoadChildrenData()

    End Sub

    Public Overloads Overrides ReadOnly Property ReportViewer() As Object Implements IPrintableForm.ReportViewer
        Get
            ' Add CrystalReportViewer Control to your form and put it in a tab
        End Get
    End Property
    ''' <summary>
    ''' Form-level exceptions go through the same ErrorMsg reporting as DataBind and Format, using
    ''' the class type and routine carried by the event.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub

End Class
