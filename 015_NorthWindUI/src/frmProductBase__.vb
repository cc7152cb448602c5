Imports NorthWind.BusinessObject

Partial Public Class frmProductBase__

    Inherits VelreLor.Windows.Forms.CXMdiChildForm
    Implements VelreLor.Windows.Forms.IPrintableForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Base binding runs first, then each control property is tied to the matching Product property
    ''' by name. Any failure, including a Current that is not a Product, is caught and passed to
    ''' ErrorMsg, so the form stays open.
    ''' </summary>
    Public Overrides Sub DataBind()
        Dim obj As Product = CType(Me.Current, Product)

        Try
            MyBase.DataBind()
            BindField(Me.lstCategoryID, "SelectedValue", obj, "CategoryID")
            BindField(Me.chkDiscontinued, "Checked", obj, "Discontinued")
            BindField(Me.txtProductID, "Text", obj, "ProductID")
            BindField(Me.txtProductName, "Text", obj, "ProductName")
            BindField(Me.txtQuantityPerUnit, "Text", obj, "QuantityPerUnit")
            BindField(Me.txtReorderLevel, "Text", obj, "ReorderLevel")
            BindField(Me.jmcSupplierID, "Value", obj, "SupplierID")
            BindField(Me.txtUnitPrice, "Text", obj, "UnitPrice")
            BindField(Me.txtUnitsInStock, "Text", obj, "UnitsInStock")
            BindField(Me.txtUnitsOnOrder, "Text", obj, "UnitsOnOrder")

            ' The grid reads the current product's OrderDetails collection, which LoadChildrenData
            ' fills whenever another product becomes current.
            CType(gd__OrderDetail, VelreLor.Windows.Forms.IGrid).DataSource = obj.OrderDetails
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try
    End Sub

    ''' <summary>
    ''' Edit status is applied to the form's own controls first, then the order-detail grid takes
    ''' its edit mode from the same form state.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()
        Me.FormatControlEditStatus(Nothing)
        Me.SetChildGridEditMode(gd__OrderDetail)
    End Sub


    ''' <summary>
    ''' Base formatting runs before the per-control calls, and LoadLayout runs last, after every
    ''' control and the grid have been formatted.
    ''' </summary>
    Public Overrides Sub Format()
        Try
            MyBase.Format()

            ' Only the list box and the supplier combo get a loader, because they need their
            ' choice lists filled. Selection controls use the enabled supporter, while text boxes
            ' use the read-only supporter, so they can be locked without being greyed out.
            MyBase.FormatControl(lstCategoryID, "CategoryID", lblCategoryID, AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.ComboListBoxLoader, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(chkDiscontinued, "Discontinued", Nothing, AddressOf mControlHelper.CheckBoxFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtProductID, "ProductID", lblProductID, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtProductName, "ProductName", lblProductName, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtQuantityPerUnit, "QuantityPerUnit", lblQuantityPerUnit, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtReorderLevel, "ReorderLevel", lblReorderLevel, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(jmcSupplierID, "SupplierID", lblSupplierID, AddressOf mControlHelper.JanusMultiColumnComboFormatter, AddressOf mControlHelper.JanusMultiColumnComboLoader, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtUnitPrice, "UnitPrice", lblUnitPrice, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtUnitsInStock, "UnitsInStock", lblUnitsInStock, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtUnitsOnOrder, "UnitsOnOrder", lblUnitsOnOrder, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            ' The tab caption comes from the layout entry keyed by the OrderDetail type name, so
            ' the caption set in the designer is replaced here.
            tp__OrderDetail.Text = CType(mobjApp, VelreLor.UserInterface.Layout.IApplicationManager).GetLayout.CXObjectLays(GetType(OrderDetail).Name).ColCaptionText
            CType(gd__OrderDetail, VelreLor.Windows.Forms.IGrid).FormatGrid()

            LoadLayout()

        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub

    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' This expects the grid to be the first control on every tab page. A page with no
            ' controls makes Item(0) throw.
            Return tabGrid.SelectedTab.Controls.Item(0)
        End Get
    End Property

    ''' <summary>
    ''' blnReset is passed straight to Product.LoadOrderDetails and defaults to False when a caller
    ''' leaves it out.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        CType(Me.Current, Product).LoadOrderDetails(blnReset)
    End Sub

    ''' <summary>
    ''' Each change of current product reloads its order lines without a reset, so the grid always
    ''' shows the lines of the selected product.
    ''' </summary>
    Private Sub frmProduct_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get
        End Get
    End Property

    ''' <summary>
    ''' Errors raised through the form's OnError event take the same ErrorMsg path as the Try/Catch
    ''' blocks above, with the class and routine the event reports.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        Dim objException As VelreLor.Windows.Forms.FormExceptionEventArgs = CType(e, VelreLor.Windows.Forms.FormExceptionEventArgs)
        ErrorMsg(objException.Exception, objException.ClassType, objException.Routine)
    End Sub
End Class
