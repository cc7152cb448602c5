Option Strict Off
Option Explicit On

Imports VelreLor.UserInterface.Layout

Partial Public Class frmOrderBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm
    Implements VelreLor.Windows.Forms.IPrintableForm

    ''' <summary>
    ''' Builds every designer control through InitializeComponent, so the fields used by DataBind
    ''' and Format already exist when those overrides run.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Binds each header and shipping control to the current Order by property name, then points
    ''' the detail grid at that order's OrderDetails collection.
    ''' </summary>
    Public Overrides Sub DataBind()
        Dim objItem As NorthWind.BusinessObject.Order
        ' With Option Strict Off, Current is narrowed to Order at run time. This assignment sits
        ' before the Try, so a failed conversion reaches the caller instead of ErrorMsg.
        objItem = Me.Current

        Try
            ' The base binding runs first, then each control property is tied to an Order property
            ' named by a string. A misspelt name is not caught at compile time and only fails when
            ' this runs.
            MyBase.DataBind()
            BindField(cboEmployeeID, "SelectedValue", objItem, "EmployeeID")
            BindField(dtpOrderDate, "Text", objItem, "OrderDate")
            BindField(dtpRequiredDate, "Text", objItem, "RequiredDate")
            BindField(txtShipCity, "Text", objItem, "ShipCity")
            BindField(txtShipName, "Text", objItem, "ShipName")
            BindField(cboShipVia, "SelectedValue", objItem, "ShipVia")
            BindField(txtShipRegion, "Text", objItem, "ShipRegion")
            BindField(txtOrderID, "Text", objItem, "OrderID")
            BindField(cpfCustomerID, "Text", objItem, "CustomerID")
            BindField(dtpShippedDate, "Text", objItem, "ShippedDate")
            BindField(txtFreight, "Text", objItem, "Freight")
            BindField(txtShipPostalCode, "Text", objItem, "ShipPostalCode")
            BindField(txtShipCountry, "Text", objItem, "ShipCountry")
            BindField(txtShipAddress, "Text", objItem, "ShipAddress")
            BindField(dtpOrderTime, "Text", objItem, "OrderTime")
            BindField(txtGrossTotal, "Text", objItem, "GrossTotal")
            BindField(txtDiscountTotal, "Text", objItem, "DiscountTotal")
            BindField(txtTotal, "Text", objItem, "Total")
            BindField(txtFirstName, "Text", objItem, "FirstName")
            BindField(txtLastName, "Text", objItem, "LastName")
            BindField(txtShipperName, "Text", objItem, "ShipperName")
            ' gd__OrderDetail is declared as DataGrid, so it is cast to IGrid to reach the
            ' DataSource that the grid shows.
            CType(gd__OrderDetail, VelreLor.Windows.Forms.IGrid).DataSource = objItem.OrderDetails
        Catch ex As Exception
            ' The first binding that throws ends the loop, so later controls stay unbound. The
            ' error is reported under the routine name "DataBind".
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes edit state in two steps: the form's own controls, passing Nothing, and then the
    ''' child grid's edit mode.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
        SetChildGridEditMode(gd__OrderDetail)
    End Sub

    ''' <summary>
    ''' Applies layout metadata to every control after the base formatting. Each call names the
    ''' metadata field and may pass a label, a formatter, a list loader and an edit-state supporter.
    ''' </summary>
    Public Overrides Sub Format()
        Try
            MyBase.Format()
            ' Only the two combo boxes, Employee and Ship Via, get ComboListBoxLoader to fill
            ' their lists. Date pickers, combos and the customer prompt use EnabledSupporter,
            ' while text boxes use ReadOnlySupporter.
            FormatControl(cboEmployeeID, "EmployeeID", _
                          lblEmployeeID, _
                          AddressOf mControlHelper.GeneralControlFormatter, _
                          AddressOf mControlHelper.ComboListBoxLoader, _
                          AddressOf mControlHelper.EnabledSupporter)
            FormatControl(dtpOrderDate, "OrderDate", _
                          lblOrderDate, _
                          AddressOf mControlHelper.GeneralControlFormatter, _
                          , AddressOf mControlHelper.EnabledSupporter)
            FormatControl(dtpRequiredDate, "RequiredDate", _
                          lblRequiredDate, _
                          AddressOf mControlHelper.GeneralControlFormatter, _
                          , AddressOf mControlHelper.EnabledSupporter)
            ' The label argument is left empty because ship city, postal code, country and address
            ' have no label controls.
            FormatControl(txtShipCity, "ShipCity", _
                          , _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtShipName, "ShipName", _
                          lblShipName, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(cboShipVia, "ShipVia", _
                          lblShipVia, _
                          AddressOf mControlHelper.GeneralControlFormatter, _
                          AddressOf mControlHelper.ComboListBoxLoader, _
                          AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtShipRegion, "ShipRegion", _
                          lblShipRegion, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtOrderID, "OrderID", _
                          lblOrderID, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            ' The customer prompt control gets no formatter and no loader, only the enabled-state
            ' supporter.
            FormatControl(cpfCustomerID, "CustomerID", _
                          lblCustomerID, _
                          , , AddressOf mControlHelper.EnabledSupporter)
            FormatControl(dtpShippedDate, "ShippedDate", _
                          lblShippedDate, _
                          AddressOf mControlHelper.GeneralControlFormatter, _
                          , AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtFreight, "Freight", _
                          lblFreight, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtShipPostalCode, "ShipPostalCode", _
                          , _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtShipCountry, "ShipCountry", _
                          , _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtShipAddress, "ShipAddress", _
                          , _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(dtpOrderTime, "OrderTime", _
                          lblOrderTime, _
                          AddressOf mControlHelper.GeneralControlFormatter, _
                          , AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtGrossTotal, "GrossTotal", _
                          lblGrossTotal, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtDiscountTotal, "DiscountTotal", _
                          lblDiscountTotal, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtTotal, "Total", _
                          lblTotal, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtFirstName, "FirstName", _
                          lblFirstName, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtLastName, "LastName", _
                          lblLastName, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            FormatControl(txtShipperName, "ShipperName", _
                          lblShipperName, _
                          AddressOf mControlHelper.TextBoxFormatter, _
                          , AddressOf mControlHelper.ReadOnlySupporter)
            ' Replaces the designer caption of the tab with the caption text that the layout
            ' metadata stores under the OrderDetail type name.
            tp__OrderDetail.Text = mobjApp.GetLayout.CXObjectLays(GetType(NorthWind.BusinessObject.OrderDetail).Name).ColCaptionText
            ' The grid is formatted after all the field controls, and LoadLayout runs last, so it
            ' acts on controls that are already formatted.
            CType(gd__OrderDetail, VelreLor.Windows.Forms.IGrid).FormatGrid()
            LoadLayout()

        Catch ex As Exception
            ' Reported under "Format". A control that throws leaves the grid and layout steps
            ' after it undone.
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub


    ''' <summary>
    ''' SelectedIGrid depends on the selected tab, so edit status is recomputed whenever the tab
    ''' changes.
    ''' </summary>
    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        UpdateEditStatus()
    End Sub
    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' Requires a selected tab whose first child control implements IGrid. If SelectedIndex
            ' is -1, or the first control is not a grid, this line throws.
            Return CType(tabGrid.TabPages(tabGrid.SelectedIndex).Controls(0), VelreLor.Windows.Forms.IGrid)
        End Get
    End Property

    ''' <summary>
    ''' Passes blnReset through to the current Order's LoadOrderDetails. Current must hold an Order
    ''' for the cast to succeed.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        CType(Me.Current, NorthWind.BusinessObject.Order).LoadOrderDetails(blnReset)
    End Sub

    ''' <summary>
    ''' Each time the base form reports a new current record, its detail lines are loaded with the
    ''' default blnReset of False.
    ''' </summary>
    Private Sub frmOrder_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get

        End Get
    End Property

    ''' <summary>
    ''' Sends errors raised by the base form to the same ErrorMsg reporting used here, taking the
    ''' exception, class type and routine name from the event arguments.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As System.Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub
End Class
