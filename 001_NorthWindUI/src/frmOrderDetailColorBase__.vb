Imports NorthWind.BusinessObject
Imports VelreLor
Imports VelreLor.Windows.Forms
Imports cslaex = VelreLor.BusinessObject


Partial Public Class frmOrderDetailColorBase__
    Inherits CXMdiChildForm
    Implements IPrintableForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binds each editor's EditValue to the same-named property of the current record, after the
    ''' base binding has run; any exception is passed to ErrorMsg with the routine name rather than
    ''' rethrown.
    ''' </summary>
    Public Overrides Sub DataBind()
        'set the data source
        Dim objThisRecord As OrderDetailColor = CType(Me.Current, OrderDetailColor)
        Try
            MyBase.DataBind()
            BindField(lkeColor, "EditValue", objThisRecord, "Color")
            BindField(txtOrderID, "EditValue", objThisRecord, "OrderID")
            BindField(txtProductID, "EditValue", objThisRecord, "ProductID")
            BindField(txtQty, "EditValue", objThisRecord, "Qty")
            BindField(txtLineID, "EditValue", objThisRecord, "LineID")
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType(), "DataBind")
        End Try
    End Sub

    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
    End Sub
    Public Overrides Sub Format()


        Try
            MyBase.Format()
            ' The colour lookup is the only editor given a loader (XtrasLookupEditLoader), so its
            ' list is filled here; the text editors pass Nothing for the loader and only get
            ' formatting and enabled-state handling.
            FormatControl(lkeColor, "Color", lblColor, AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.XtrasLookupEditLoader, AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtOrderID, "OrderID", lblOrderID, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtProductID, "ProductID", lblProductID, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtQty, "Qty", lblQty, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtLineID, "LineID", lblLineID, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)


            ' Called only after every editor is formatted, so the saved layout is applied to
            ' controls that are already set up.
            LoadLayout()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try

    End Sub

    ''' <summary>
    ''' Empty here, so the OnCurrent handler below has no effect unless a derived form overrides
    ''' this method.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)

    End Sub

    Private Sub frmOrderDetailColor_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        ' Runs on every change of the current record, always with blnReset False.
        Me.LoadChildrenData(False)
    End Sub

#Region " IPrintableForm "
    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get
            Return Nothing
        End Get
    End Property

#End Region

    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        ' Sends exceptions raised by the base form to the same ErrorMsg reporting that DataBind
        ' and Format use.
        ErrorMsg(e.Exception, e.ClassType, e.Routine)
    End Sub

End Class
