Imports NorthWind.BusinessObject
Imports NorthWind.Data
Imports VelreLor.Windows.Forms
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Layout
Imports VelreLor.Globalization

''' <summary>
''' Binds one order-line record to its editors and two child grids, formats them from layout
''' metadata, and keeps the child lists loaded for the record shown. Format styles each control from
''' the layout entry named by its property, then titles each tab from its child type's layout
''' caption. DataBind ties each editor's EditValue to the same property name on Current and points
''' each grid at the matching child collection. When the base form raises OnCurrent, both child
''' lists load for the new record. Switching tabs refreshes edit status, and SelectedIGrid returns
''' the grid on the selected tab.
''' </summary>
Public Class frmOrderDetailBase__
    Inherits CXMdiChildForm
    Implements IPrintableForm

    Sub New()
        InitializeComponent()
    End Sub

    '-----------------------------------------------------------------------------------
    'DataBind
    '-----------------------------------------------------------------------------------
    Public Overrides Sub DataBind()
        ' Current is read once, so every binding below targets the same record; this conversion
        ' runs before the Try, so a failure here does not reach ErrorMsg.
        Dim m As OrderDetail = Current
        Try
            ' Base binding runs before this form binds its own fields.
            MyBase.DataBind()
            BindField(txtDiscount, "EditValue", m, "Discount")
            BindField(txtOrderID, "EditValue", m, "OrderID")
            BindField(lkeProductID, "EditValue", m, "ProductID")
            BindField(txtQuantity, "EditValue", m, "Quantity")
            BindField(txtUnitPrice, "EditValue", m, "UnitPrice")
            BindField(txtSubtotal, "EditValue", m, "Subtotal")
            BindField(txtProductName, "EditValue", m, "ProductName")
            ' Each grid gets the child collection itself, so it shows whatever LoadChildrenData
            ' has put into that collection.
            CType(gd__OrderDetailSN, IGrid).DataSource = m.OrderDetailSNs
            CType(gd__OrderDetailColor, IGrid).DataSource = m.OrderDetailColors
        Catch ex As Exception
            ' An exception stops the remaining bindings; it is reported and not rethrown.
            ErrorMsg(ex, Me.GetType(), "DataBind")
        End Try
    End Sub
    '-----------------------------------------------------------------------------------
    'UpdateControlEditStatus
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
        ' Both child grids get their edit mode refreshed along with the form's controls, so all
        ' three stay in step.
        SetChildGridEditMode(gd__OrderDetailSN)
        SetChildGridEditMode(gd__OrderDetailColor)
    End Sub

    '-----------------------------------------------------------------------------------
    'Format
    '-----------------------------------------------------------------------------------
    Public Overrides Sub Format()
        Try
            MyBase.Format()
            'txtDiscount
            MyBase.FormatControl(txtDiscount, "Discount", lblDiscount, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            'txtOrderID
            MyBase.FormatControl(txtOrderID, "OrderID", lblOrderID, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            'lkeProductID
            MyBase.FormatControl(lkeProductID, "ProductID", lblProductID, AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.XtrasLookupEditLoader, AddressOf mControlHelper.EnabledSupporter)
            'txtQuantity
            MyBase.FormatControl(txtQuantity, "Quantity", lblQuantity, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            'txtUnitPrice
            MyBase.FormatControl(txtUnitPrice, "UnitPrice", lblUnitPrice, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            'txtSubtotal
            MyBase.FormatControl(txtSubtotal, "Subtotal", lblSubtotal, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtProductName, "ProductName", lblProductName, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            ' The caption is looked up by the child type's class name, so renaming that class
            ' changes which layout entry is read.
            tp__OrderDetailSN.Text = CType(mobjApp, IApplicationManager).GetLayout().CXObjectLays(GetType(OrderDetailSN).Name).ColCaptionText
            CType(gd__OrderDetailSN, IGrid).FormatGrid()
            tp__OrderDetailColor.Text = CType(mobjApp, IApplicationManager).GetLayout().CXObjectLays(GetType(OrderDetailColor).Name).ColCaptionText
            CType(gd__OrderDetailColor, IGrid).FormatGrid()

            ' LoadLayout runs last, after every control and grid has been formatted.
            LoadLayout()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType(), "Format")
        End Try
    End Sub

    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        ' A tab change alters which grid SelectedIGrid returns, so edit status is recomputed for
        ' the grid now shown.
        UpdateEditStatus()
    End Sub


    '-----------------------------------------------------------------------------------
    'SelectedIGrid
    '-----------------------------------------------------------------------------------
    Protected Overrides ReadOnly Property SelectedIGrid() As IGrid
        Get
            ' Relies on each tab page holding its grid as its first control; any other control
            ' placed first would make this cast fail.
            Return DirectCast(DirectCast(tabGrid.TabPages(tabGrid.SelectedIndex), Control).Controls(0), Global.VelreLor.Windows.Forms.IGrid)
        End Get
    End Property


    '-----------------------------------------------------------------------------------
    'LoadChildrenData
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        ' blnReset goes to both loads alike; the OnCurrent handler uses the default of False.
        DirectCast(Current, OrderDetail).LoadOrderDetailSNs(blnReset)
        DirectCast(Current, OrderDetail).LoadOrderDetailColors(blnReset)
    End Sub

    Private Sub frmOrderDetail_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        ' Runs on every record change, so both child lists always follow the current record.
        LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get
            Return Nothing
        End Get
    End Property

    Private Sub FormOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ' Errors raised through the base form reach the same ErrorMsg reporter as DataBind and
            ' Format, with the class and routine that the event carries.
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub


End Class
