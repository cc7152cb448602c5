Imports VelreLor.Windows.Forms
Imports VelreLor.UserInterface.Layout


''' <summary>
''' Base form for one OrderDetailSN record; it binds the three text boxes, formats them with
''' their labels, and sends every error to ErrorMsg.
''' </summary>
Public Class frmOrderDetailSNBase__
    Inherits VelreLor.Windows.Forms.CXDialogForm
    Implements IPrintableForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub


    Public Overrides Sub DataBind()
        ' Current() must hold an OrderDetailSN or Nothing, or DirectCast throws; the cast sits
        ' before the Try.
        Dim o As NorthWind.BusinessObject.OrderDetailSN = DirectCast(Me.Current(), NorthWind.BusinessObject.OrderDetailSN)
        Try
            ' The base binding runs first, then the three fields are bound.
            MyBase.DataBind()


            ' Each call binds the box's Text to the same-named property of o.
            Me.BindField(txtSerialNumber, "Text", o, "SerialNumber")
            Me.BindField(txtProductID, "Text", o, "ProductID")
            Me.BindField(txtOrderID, "Text", o, "OrderID")
        Catch ex As System.Exception
            ErrorMsg(ex, Me.GetType(), "DataBind")
        End Try

    End Sub


    Protected Overrides Sub UpdateControlEditStatus()
        Me.FormatControlEditStatus(Nothing)
    End Sub

    Public Overloads Overrides Sub Format()
        Try


            MyBase.Format()

            ' Each field gets the text-box formatter and read-only support, tied to its label.
            MyBase.FormatControl((Me.txtSerialNumber), "SerialNumber", (Me.lblSerialNumber), AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl((Me.txtProductID), "ProductID", (Me.lblProductID), AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl((Me.txtOrderID), "OrderID", (Me.lblOrderID), AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)

            ' The layout loads only after all three controls are formatted.
            Me.LoadLayout()
        Catch ex As System.Exception
            ErrorMsg(ex, Me.GetType(), "Format")
        End Try
    End Sub

    ''' <summary>
    ''' The body is empty, so the OnCurrent handler below has no effect here.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)

    End Sub

    Private Sub frmOrderDetailSN_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.OnCurrent
        Me.LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object
        Get

        End Get
    End Property

    ''' <summary>
    ''' Errors the base raises through OnError reach the same ErrorMsg as the Catch blocks
    ''' above.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles Me.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub

End Class


Public Class frmOrderDetailSN
    Inherits frmOrderDetailSNBase__

    Public Sub New()
        ' The base constructor has already built the controls; this class's
        ' InitializeComponent only creates its component container.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
