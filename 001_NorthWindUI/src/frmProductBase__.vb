Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Forms

''' <summary>
''' Partial form whose controls are built in the designer half; this half overrides the base form's
''' binding, formatting, edit-status and child-loading hooks for a Product, with the order-detail
''' grid as its only child grid.
''' </summary>
Public Class frmProductBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm
    Implements IPrintableForm

#Region "Data Binding"

    ''' <summary>
    ''' Binds each editor by name to the matching property of the current Product; a failure in the
    ''' base binding or any field binding stops the remaining bindings and is reported through
    ''' ErrorMsg under the routine name "DataBind".
    ''' </summary>
    Public Overrides Sub DataBind()
        Dim objCurrent As NorthWind.BusinessObject.Product

        objCurrent = CType(Current, NorthWind.BusinessObject.Product)

        Try
            MyBase.DataBind()

            ' The list box binds SelectedValue while the DevExpress editors bind EditValue, so the
            ' category is taken from the selected list item rather than from typed text.
            BindField(lstCategoryID, "SelectedValue", objCurrent, "CategoryID")
            BindField(chkDiscontinued, "EditValue", objCurrent, "Discontinued")
            BindField(txtProductID, "EditValue", objCurrent, "ProductID")
            BindField(txtProductName, "EditValue", objCurrent, "ProductName")
            BindField(txtQuantityPerUnit, "EditValue", objCurrent, "QuantityPerUnit")
            BindField(txtReorderLevel, "EditValue", objCurrent, "ReorderLevel")
            BindField(lkeSupplierID, "EditValue", objCurrent, "SupplierID")
            BindField(txtUnitPrice, "EditValue", objCurrent, "UnitPrice")
            BindField(txtUnitsInStock, "EditValue", objCurrent, "UnitsInStock")
            BindField(txtUnitsOnOrder, "EditValue", objCurrent, "UnitsOnOrder")
            ' The grid gets the Product's OrderDetails collection directly instead of going
            ' through BindField.
            gd__OrderDetail.DataSource = objCurrent.OrderDetails

        Catch ex As Exception
            ErrorMsg(ex, [GetType](), "DataBind")
        End Try
    End Sub

    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
        ' Runs after the form-level controls have been handled.
        SetChildGridEditMode(gd__OrderDetail)
    End Sub

#End Region

    ''' <summary>
    ''' Each FormatControl call pairs an editor with its property name, its label, a formatter, an
    ''' optional loader and an enabler, all from mControlHelper; any error is reported under
    ''' "Format".
    ''' </summary>
    Public Overrides Sub Format()
        Try
            'handle generic formatting
            MyBase.Format()

            'handle entity level controls
            FormatControl(lstCategoryID, "CategoryID", lblCategoryID, _
                              AddressOf mControlHelper.GeneralControlFormatter, _
                              AddressOf mControlHelper.ComboListBoxLoader, _
                              AddressOf mControlHelper.EnabledSupporter)
            ' No label is passed because the check box shows its own Discontinued caption.
            FormatControl(chkDiscontinued, "Discontinued", Nothing, _
                              AddressOf mControlHelper.GeneralControlFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtProductID, "ProductID", lblProductID, _
                              AddressOf mControlHelper.XtrasTextEditFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtProductName, "ProductName", lblProductName, _
                              AddressOf mControlHelper.XtrasTextEditFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtQuantityPerUnit, "QuantityPerUnit", lblQuantityPerUnit, _
                              AddressOf mControlHelper.XtrasTextEditFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtReorderLevel, "ReorderLevel", lblReorderLevel, _
                              AddressOf mControlHelper.XtrasTextEditFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)
            ' Only the category list and this lookup get a loader delegate; the plain text editors
            ' pass Nothing.
            FormatControl(lkeSupplierID, "SupplierID", lblSupplierID, _
                              AddressOf mControlHelper.GeneralControlFormatter, _
                              AddressOf mControlHelper.XtrasLookupEditLoader, _
                              AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtUnitPrice, "UnitPrice", lblUnitPrice, _
                              AddressOf mControlHelper.XtrasTextEditFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtUnitsInStock, "UnitsInStock", lblUnitsInStock, _
                              AddressOf mControlHelper.XtrasTextEditFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtUnitsOnOrder, "UnitsOnOrder", lblUnitsOnOrder, _
                              AddressOf mControlHelper.XtrasTextEditFormatter, _
                              Nothing, _
                              AddressOf mControlHelper.EnabledSupporter)

            'handle child collection
            tp__OrderDetail.Text = mobjApp.GetLayout().CXObjectLays(GetType(NorthWind.BusinessObject.OrderDetail).Name).ColCaptionText
            ' The tab caption above comes from the layout entry for the OrderDetail type and is
            ' set before the grid itself is formatted.
            gd__OrderDetail.FormatGrid()

            ' Runs last, after every control and the grid have been formatted.
            LoadLayout()

        Catch ex As Exception
            ErrorMsg(ex, [GetType](), "Format")
        End Try
    End Sub

#Region "Other UI Element Events"
    ''' <summary>
    ''' Switching tabs changes which grid SelectedIGrid returns, so the edit status is refreshed
    ''' here.
    ''' </summary>
    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        UpdateEditStatus()
    End Sub
#End Region

    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' Expects a selected tab whose first control implements IGrid; with the single tab,
            ' that control is gd__OrderDetail.
            Return CType(tabGrid.TabPages(tabGrid.SelectedIndex).Controls(0), VelreLor.Windows.Forms.IGrid)
        End Get
    End Property

#Region "Data Loading"
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        ' blnReset is passed unchanged to the Product's own loader.
        CType(Current, NorthWind.BusinessObject.Product).LoadOrderDetails(blnReset)
    End Sub

    Private Sub frmProduct_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        ' Called with no argument, so blnReset is False on every change of current record.
        LoadChildrenData()
    End Sub
#End Region

#Region "IPrintableForm"
    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get

        End Get
    End Property
#End Region

#Region "Error Handling"
    ''' <summary>
    ''' Sends exceptions raised through the base form's OnError event to the same ErrorMsg used by
    ''' the Catch blocks, taking the class type and routine from the event arguments.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub
#End Region

End Class
