Imports NorthWind.BusinessObject

''' <summary>
''' Edit dialog for one OrderDetail. Format sets up the controls and layout, DataBind ties them to
''' Current, and the serial-number and colour child lists are reloaded into two tabbed grids
''' whenever the current record changes.
''' </summary>
Public Class frmOrderDetailBase__
    Inherits VelreLor.Windows.Forms.CXDialogForm
    Implements VelreLor.Windows.Forms.IPrintableForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binds each field to the same-named property of Current, then points the two grids at its
    ''' child collections; failures go to ErrorMsg instead of being thrown.
    ''' </summary>
    Public Overrides Sub DataBind()
        ' The cast sits outside the Try, so a Current that is not an OrderDetail throws to the
        ' caller.
        Dim obj As OrderDetail = CType(Current, OrderDetail)

        Try
            MyBase.DataBind()

            BindField(txtDiscount, "Text", obj, "Discount")
            BindField(txtOrderID, "Text", obj, "OrderID")
            BindField(cboProductID, "SelectedValue", obj, "ProductID")
            BindField(txtQuantity, "Text", obj, "Quantity")
            BindField(txtUnitPrice, "Text", obj, "UnitPrice")
            BindField(txtSubtotal, "Text", obj, "Subtotal")
            BindField(txtProductName, "Text", obj, "ProductName")

            gd__OrderDetailSN.DataSource = obj.OrderDetailSNs
            gd__OrderDetailColor.DataSource = obj.OrderDetailColors

        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try
    End Sub

    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
        SetChildGridEditMode(gd__OrderDetailSN)
        SetChildGridEditMode(gd__OrderDetailColor)

    End Sub

    Public Overrides Sub Format()

        Try
            MyBase.Format()

            MyBase.FormatControl(txtDiscount, "Discount", lblDiscount, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtOrderID, "OrderID", lblOrderID, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            ' A ComboBox has no ReadOnly property, so the product list gets a list loader and is
            ' locked through Enabled instead.
            MyBase.FormatControl(cboProductID, "ProductID", lblProductID, AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.ComboListBoxLoader, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtQuantity, "Quantity", lblQuantity, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtUnitPrice, "UnitPrice", lblUnitPrice, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtSubtotal, "Subtotal", lblSubtotal, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtProductName, "ProductName", lblProductName, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)

            ' Tab captions come from the layout entry keyed by the child type's name, so renaming
            ' either child class changes the lookup key.
            tp__OrderDetailSN.Text = mobjApp.GetLayout.CXObjectLays(GetType(OrderDetailSN).Name).ColCaptionText
            gd__OrderDetailSN.FormatGrid()
            tp__OrderDetailColor.Text = mobjApp.GetLayout.CXObjectLays(GetType(OrderDetailColor).Name).ColCaptionText
            gd__OrderDetailColor.FormatGrid()

            ' Runs last so the stored layout is applied after every control is formatted.
            LoadLayout()


        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub

    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' Each tab page holds its grid as its only control, so Controls(0) is the selected
            ' grid; adding a control ahead of it breaks this cast.
            Return CType(tabGrid.TabPages.Item(tabGrid.SelectedIndex).Controls(0), VelreLor.Windows.Forms.IGrid)
        End Get
    End Property

    ''' <summary>
    ''' OnCurrent calls this with the default False; both child loads get the same flag.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        CType(Current, OrderDetail).LoadOrderDetailSNs(blnReset)
        CType(Current, OrderDetail).LoadOrderDetailColors(blnReset)

    End Sub

    Private Sub frmOrderDetail_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Sends errors raised by the base form to the same ErrorMsg handler, keeping the reported
    ''' class and routine.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub
End Class
