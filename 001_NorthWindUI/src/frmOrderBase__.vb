Imports NorthWind.BusinessObject
Imports NorthWindUI.mControlHelper
Imports VelreLor.Windows.Forms

Partial Public Class frmOrderBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm
    Implements VelreLor.Windows.Forms.IPrintableForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Base Class Routines"

    ''' <summary>
    ''' Binds each header control to the same-named property of the current Order, then points the
    ''' detail grid at its OrderDetails collection. MyBase.DataBind runs first. Most editors bind
    ''' "EditValue", but the customer prompt binds "Text". If any step throws, the catch reports it
    ''' under the routine name "DataBind" and does not rethrow, so the remaining fields and the grid
    ''' are left unbound.
    ''' </summary>
    Public Overrides Sub DataBind()
        ' The assignment converts Current to Order. LoadChildrenData relies on Current being an
        ' Order in the same way.
        Dim obj As Order = Current
        Try
            MyBase.DataBind()
            BindField(lkeEmployeeID, "EditValue", obj, "EmployeeID")
            BindField(dteOrderDate, "EditValue", obj, "OrderDate")
            BindField(dteRequiredDate, "EditValue", obj, "RequiredDate")
            BindField(txtShipCity, "EditValue", obj, "ShipCity")
            BindField(txtShipName, "EditValue", obj, "ShipName")
            BindField(lkeShipVia, "EditValue", obj, "ShipVia")
            BindField(txtShipRegion, "EditValue", obj, "ShipRegion")
            BindField(txtOrderID, "EditValue", obj, "OrderID")
            BindField(cpfCustomerID, "Text", obj, "CustomerID")
            BindField(dteShippedDate, "EditValue", obj, "ShippedDate")
            BindField(txtFreight, "EditValue", obj, "Freight")
            BindField(txtShipPostalCode, "EditValue", obj, "ShipPostalCode")
            BindField(txtShipCountry, "EditValue", obj, "ShipCountry")
            BindField(txtShipAddress, "EditValue", obj, "ShipAddress")
            BindField(dteOrderTime, "EditValue", obj, "OrderTime")
            BindField(txtGrossTotal, "EditValue", obj, "GrossTotal")
            BindField(txtDiscountTotal, "EditValue", obj, "DiscountTotal")
            BindField(txtTotal, "EditValue", obj, "Total")
            BindField(txtFirstName, "EditValue", obj, "FirstName")
            gd__OrderDetail.DataSource = obj.OrderDetails
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType(), "DataBind")
        End Try
    End Sub

    ''' <summary>
    ''' Applies edit status to the header controls, passing Nothing, and then to the detail grid.
    ''' Any new child grid needs its own SetChildGridEditMode call here.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
        SetChildGridEditMode(gd__OrderDetail)
    End Sub

    ''' <summary>
    ''' Applies field metadata to each control in turn. The arguments are the control, the field
    ''' name, its caption label, a formatter, a list loader and an enabled supporter. Errors are
    ''' reported under "Format" and are not rethrown.
    ''' </summary>
    Public Overrides Sub Format()
        Try
            MyBase.Format()
            ' Only the two lookups, EmployeeID and ShipVia, get XtrasLookupEditLoader; every other
            ' control passes Nothing for the loader.
            FormatControl(lkeEmployeeID, "EmployeeID", lblEmployeeID, AddressOf GeneralControlFormatter, AddressOf XtrasLookupEditLoader, AddressOf EnabledSupporter)
            FormatControl(dteOrderDate, "OrderDate", lblOrderDate, AddressOf GeneralControlFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(dteRequiredDate, "RequiredDate", lblRequiredDate, AddressOf GeneralControlFormatter, Nothing, AddressOf EnabledSupporter)
            ' ShipCity, ShipPostalCode, ShipCountry and ShipAddress have no label in the layout,
            ' so Nothing is passed in the label slot.
            FormatControl(txtShipCity, "ShipCity", Nothing, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtShipName, "ShipName", lblShipName, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(lkeShipVia, "ShipVia", lblShipVia, AddressOf GeneralControlFormatter, AddressOf XtrasLookupEditLoader, AddressOf EnabledSupporter)
            FormatControl(txtShipRegion, "ShipRegion", lblShipRegion, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtOrderID, "OrderID", lblOrderID, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            ' The customer prompt gets neither a formatter nor a loader, only the enabled
            ' supporter.
            FormatControl(cpfCustomerID, "CustomerID", lblCustomerID, Nothing, Nothing, AddressOf EnabledSupporter)
            FormatControl(dteShippedDate, "ShippedDate", lblShippedDate, AddressOf GeneralControlFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtFreight, "Freight", lblFreight, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtShipPostalCode, "ShipPostalCode", Nothing, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtShipCountry, "ShipCountry", Nothing, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtShipAddress, "ShipAddress", Nothing, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(dteOrderTime, "OrderTime", lblOrderTime, AddressOf GeneralControlFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtGrossTotal, "GrossTotal", lblGrossTotal, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtDiscountTotal, "DiscountTotal", lblDiscountTotal, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtTotal, "Total", lblTotal, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtFirstName, "FirstName", lblFirstName, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)
            ' Replaces the designer's tab caption with the caption text stored in the layout
            ' metadata under the OrderDetail type's name.
            tp__OrderDetail.Text = mobjApp.GetLayout.CXObjectLays(GetType(OrderDetail).Name).ColCaptionText
            gd__OrderDetail.FormatGrid()
            ' Runs last, after every header control and the grid have been formatted.
            LoadLayout()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType(), "Format")
        End Try
    End Sub

#End Region

#Region "Child Routines"

    ''' <summary>
    ''' Re-runs the edit status update each time the visible tab changes, because SelectedIGrid
    ''' depends on the selected tab.
    ''' </summary>
    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        UpdateEditStatus()
    End Sub

    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' Assumes each tab page holds its grid as its first control. Adding a control ahead of
            ' gd__OrderDetail on the page would change what this returns.
            Return tabGrid.TabPages(tabGrid.SelectedIndex).Controls(0)
        End Get
    End Property

    ''' <summary>
    ''' Asks the current Order to load its detail lines and passes blnReset through unchanged.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        CType(Current, Order).LoadOrderDetails(blnReset)
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Every change of the current record reloads the detail lines with blnReset left at False.
    ''' </summary>
    Private Sub frmOrder_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.OnCurrent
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
    ''' Sends errors raised through the form's OnError event to the same ErrorMsg used by the
    ''' DataBind and Format catch blocks. It passes the exception, class type and routine name
    ''' carried in the event args.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles Me.OnError
        Dim args As VelreLor.Windows.Forms.FormExceptionEventArgs = e
        Call ErrorMsg(args.Exception, args.ClassType, args.Routine)
    End Sub
#End Region

End Class
