Imports VelreLor.Windows.Forms, VelreLor.Configuration, VelreLor.BusinessObject, System.ComponentModel
Imports System.Configuration, VelreLor.UserInterface.Layout

''' <summary>
''' Order entry form whose overrides tie each designer control to one Order property, named as a
''' string in both DataBind and Format, so a new field needs a line in each list; the order-lines
''' grid is handled separately through the tab.
''' </summary>
Public Class frmOrderBase__
    Inherits CXMdiChildForm
    Implements IPrintableForm

    Public Sub New()
        MyBase.New()
        'This call is required by the Win Form Designer.  
        InitializeComponent()
    End Sub

    Public Overrides Sub DataBind()
        Dim mobjOrder As NorthWind.BusinessObject.Order
        ' DirectCast sits outside the Try, so if Current is not an Order, the cast exception
        ' escapes this method instead of being passed to ErrorMsg.
        mobjOrder = DirectCast(Me.Current, NorthWind.BusinessObject.Order)

        Try
            MyBase.DataBind()
            ' The bound property depends on the control: multi-column combos use Value, calendar
            ' combos use BindableValue, and text boxes and the prompt form use Text. The Order
            ' property names are plain strings, so a misspelt name only fails at run time.
            BindField(Me.jmcEmployeeID, "Value", mobjOrder, "EmployeeID")
            BindField(Me.jccOrderDate, "BindableValue", mobjOrder, "OrderDate")
            BindField(Me.jccRequiredDate, "BindableValue", mobjOrder, "RequiredDate")
            BindField(Me.txtShipCity, "Text", mobjOrder, "ShipCity")
            BindField(Me.txtShipName, "Text", mobjOrder, "ShipName")
            BindField(Me.jmcShipVia, "Value", mobjOrder, "ShipVia")
            BindField(Me.txtShipRegion, "Text", mobjOrder, "ShipRegion")
            BindField(Me.txtOrderID, "Text", mobjOrder, "OrderID")
            BindField(Me.cpfCustomerID, "Text", mobjOrder, "CustomerID")
            BindField(Me.jccShippedDate, "BindableValue", mobjOrder, "ShippedDate")
            BindField(Me.txtFreight, "Text", mobjOrder, "Freight")
            BindField(Me.txtShipPostalCode, "Text", mobjOrder, "ShipPostalCode")
            BindField(Me.txtShipCountry, "Text", mobjOrder, "ShipCountry")
            BindField(Me.txtShipAddress, "Text", mobjOrder, "ShipAddress")
            BindField(Me.jccOrderTime, "BindableValue", mobjOrder, "OrderTime")
            BindField(Me.txtGrossTotal, "Text", mobjOrder, "GrossTotal")
            BindField(Me.txtDiscountTotal, "Text", mobjOrder, "DiscountTotal")
            BindField(Me.txtTotal, "Text", mobjOrder, "Total")

            ' The detail grid takes the OrderDetails collection directly as its DataSource rather
            ' than going through BindField.
            Me.gd__OrderDetail.DataSource = mobjOrder.OrderDetails

        Catch e As Exception
            ' The first failing BindField ends the loop, so the controls after it stay unbound.
            ' The error is reported with the routine name "DataBind".
            ErrorMsg(e, Me.GetType, "DataBind")
        End Try
    End Sub
    Protected Overrides Sub UpdateControlEditStatus()
        ' The header controls get their edit status with a Nothing argument, and the detail grid's
        ' edit mode is set separately.
        FormatControlEditStatus(Nothing)
        SetChildGridEditMode(Me.gd__OrderDetail)
    End Sub

    Public Overrides Sub Format()
        Try
            MyBase.Format()

            ' The arguments are control, layout field name, caption label, formatter, loader and
            ' supporter. Only the two multi-column combos get a loader. Combos, calendars and the
            ' prompt form use EnabledSupporter, while text boxes use ReadOnlySupporter.
            MyBase.FormatControl(Me.jmcEmployeeID, "EmployeeID", Me.lblEmployeeID, AddressOf JanusMultiColumnComboFormatter, AddressOf JanusMultiColumnComboLoader, AddressOf EnabledSupporter)
            MyBase.FormatControl(Me.jccOrderDate, "OrderDate", Me.lblOrderDate, AddressOf JanusCalendarComboFormatter, Nothing, AddressOf EnabledSupporter)
            MyBase.FormatControl(Me.jccRequiredDate, "RequiredDate", Me.lblRequiredDate, AddressOf JanusCalendarComboFormatter, Nothing, AddressOf EnabledSupporter)
            ' Ship city, postal code, country and address pass Nothing as the label because the
            ' designer gives them no caption label.
            MyBase.FormatControl(Me.txtShipCity, "ShipCity", Nothing, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.txtShipName, "ShipName", Me.lblShipName, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.jmcShipVia, "ShipVia", Me.lblShipVia, AddressOf JanusMultiColumnComboFormatter, AddressOf JanusMultiColumnComboLoader, AddressOf EnabledSupporter)
            MyBase.FormatControl(Me.txtShipRegion, "ShipRegion", Me.lblShipRegion, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.txtOrderID, "OrderID", Me.lblOrderID, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            ' The customer prompt form is the only control registered with no formatter.
            MyBase.FormatControl(Me.cpfCustomerID, "CustomerID", Me.lblCustomerID, Nothing, Nothing, AddressOf EnabledSupporter)
            MyBase.FormatControl(Me.jccShippedDate, "ShippedDate", Me.lblShippedDate, AddressOf JanusCalendarComboFormatter, Nothing, AddressOf EnabledSupporter)
            MyBase.FormatControl(Me.txtFreight, "Freight", Me.lblFreight, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.txtShipPostalCode, "ShipPostalCode", Nothing, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.txtShipCountry, "ShipCountry", Nothing, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.txtShipAddress, "ShipAddress", Nothing, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.jccOrderTime, "OrderTime", Me.lblOrderTime, AddressOf JanusCalendarComboFormatter, Nothing, AddressOf EnabledSupporter)
            MyBase.FormatControl(Me.txtGrossTotal, "GrossTotal", Me.lblGrossTotal, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.txtDiscountTotal, "DiscountTotal", Me.lblDiscountTotal, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(Me.txtTotal, "Total", Me.lblTotal, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            ' The tab caption is looked up in the layout under the OrderDetail type's name, not
            ' under the form's own fields.
            Me.tp__OrderDetail.Text = mobjApp.GetLayout.CXObjectLays(GetType(NorthWind.BusinessObject.OrderDetail).Name).ColCaptionText
            Me.gd__OrderDetail.FormatGrid()
            ' LoadLayout runs last, after the fields and the grid have been formatted.
            LoadLayout()

        Catch e As System.Exception
            ErrorMsg(e, Me.GetType, "Format")
        End Try
    End Sub

    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' Each tab page must hold its grid as Controls(0) and that control must implement
            ' IGrid, or the cast throws. With a single page, this always returns gd__OrderDetail.
            Return DirectCast(Me.tabGrid.SelectedTab.Controls.Item(0), VelreLor.Windows.Forms.IGrid)
        End Get
    End Property

    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        ' The blnReset flag is passed unchanged to Order.LoadOrderDetails.
        DirectCast(Me.Current, NorthWind.BusinessObject.Order).LoadOrderDetails(blnReset)
    End Sub

    Private Sub frmOrder_OnCurrent(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.OnCurrent
        ' Each OnCurrent event reloads the details with blnReset left at False.
        LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get
        End Get
    End Property

    Private Sub FormOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ' Errors raised through the base form's OnError event go to the same ErrorMsg reporter
            ' as DataBind and Format, using the class type and routine carried in the event
            ' arguments.
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub
End Class
