Option Explicit On
Option Strict On

Imports VelreLor.Windows.Forms
Imports NorthWind.BusinessObject
Imports CSLA

Partial Public Class frmOrderDetailColorBase__

    ''' <summary>
    ''' Builds all the controls and places them in pnlMain. The derived frmOrderDetailColor
    ''' constructor reaches this through its implicit MyBase.New before running its own
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Common Form Code "

    Public Overrides Sub DataBind()
        Dim oData As OrderDetailColor

        ' The cast happens before the Try, so a Current of another type throws out of DataBind
        ' instead of reaching ErrorMsg.
        oData = DirectCast(Me.Current, OrderDetailColor)
        Try

            ' Base binding runs first. Each control is then bound to the same object, and
            ' cboColor binds SelectedValue rather than its text.
            MyBase.DataBind()
            BindField(Me.cboColor, "SelectedValue", oData, "Color")
            BindField(Me.txtOrderID, "Text", oData, "OrderID")
            BindField(Me.txtProductID, "Text", oData, "ProductID")
            BindField(Me.txtQty, "Text", oData, "Qty")
            BindField(Me.txtLineID, "Text", oData, "LineID")

        Catch ex As Exception
            ' A failing binding is reported, not rethrown, so the fields bound before it stay
            ' bound and the rest are skipped.
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try

    End Sub

    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
    End Sub


    Public Overrides Sub Format()
        Try
            MyBase.Format()

            ' Only the combo gets a list loader, and it is toggled by EnabledSupporter because
            ' a ComboBox has no ReadOnly property. NameOf keeps these names in step with the
            ' bindings in DataBind.
            MyBase.FormatControl(cboColor, NameOf(OrderDetailColor.Color), Me.lblColor, AddressOf GeneralControlFormatter, AddressOf ComboListBoxLoader, AddressOf EnabledSupporter)
            MyBase.FormatControl(txtOrderID, NameOf(OrderDetailColor.OrderID), Me.lblOrderID, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(txtProductID, NameOf(OrderDetailColor.ProductID), Me.lblProductID, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(txtQty, NameOf(OrderDetailColor.Qty), Me.lblQty, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            MyBase.FormatControl(txtLineID, NameOf(OrderDetailColor.LineID), Me.lblLineID, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            ' The layout is only loaded after every control is formatted, and it is skipped if
            ' any FormatControl throws.
            LoadLayout()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub


    ''' <summary>
    ''' The body is empty, so the OnCurrent handler below does nothing and blnReset is ignored.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional blnReset As Boolean = False)

    End Sub


    Private Sub frmOrderDetailColor_OnCurrent(sender As Object, e As EventArgs) Handles Me.OnCurrent
        LoadChildrenData(blnReset:=False)
    End Sub

    Public Overloads Overrides ReadOnly Property ReportViewer As Object
        Get

        End Get
    End Property

    ''' <summary>
    ''' Errors raised by the base form go to the same ErrorMsg as the local catches, with the
    ''' class and routine taken from the event args.
    ''' </summary>
    Private Sub FormOnError(sender As Object, e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles Me.OnError
        ErrorMsg(e.Exception, e.ClassType, e.Routine)
    End Sub
#End Region

End Class

Partial Public Class frmOrderDetailColor

    Public Sub New()

        'This call is required by the Windows Form Designer.
        Call InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
End Class
