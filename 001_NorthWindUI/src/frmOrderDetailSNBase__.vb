Option Explicit On
Option Strict On

''' <summary>
''' Works with its designer half: this half binds the business object, formats the fields and
''' reports errors for the controls that InitializeComponent creates.
''' </summary>
Public Class frmOrderDetailSNBase__
  Implements VelreLor.Windows.Forms.IPrintableForm
  '------------------------------------------------------------------------------
  'frmOrderDetailSNBase__
  'Base component for the GUI OrderDetailSN
  '------------------------------------------------------------------------------
  '------------------------------------------------------------------------------

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

#Region " Overrides "
  Public Overrides Sub DataBind()
    ' The cast sits outside the Try, so if Current is of another type the exception is not passed
    ' to ErrorMsg below.
    Dim m_objBusinessObject As NorthWind.BusinessObject.OrderDetailSN = DirectCast(Current, NorthWind.BusinessObject.OrderDetailSN)
    Try
      ' The base binding runs first; then each editor's EditValue is tied to the business object
      ' property with the same name.
      MyBase.DataBind()
      BindField(txtSerialNumber, "EditValue", m_objBusinessObject, "SerialNumber")
      BindField(txtProductID, "EditValue", m_objBusinessObject, "ProductID")
      BindField(txtOrderID, "EditValue", m_objBusinessObject, "OrderID")
    Catch ex As Exception
      ' A binding failure is reported with the form type and routine name, and is not rethrown.
      ErrorMsg(ex, Me.GetType, "DataBind")
    End Try
  End Sub

  Protected Overrides Sub UpdateControlEditStatus()
    FormatControlEditStatus(Nothing)
  End Sub

  Public Overrides Sub Format()
    Try
      MyBase.Format()
      ' Each call pairs an editor with its property name and label, using the shared text-edit
      ' formatter and enabled supporter.
      MyBase.FormatControl(txtSerialNumber, "SerialNumber", lblSerialNumber, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
      MyBase.FormatControl(txtProductID, "ProductID", lblProductID, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
      MyBase.FormatControl(txtOrderID, "OrderID", lblOrderID, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
      ' LoadLayout runs only after all three controls are formatted, and is skipped if any earlier
      ' call throws.
      Me.LoadLayout()
    Catch ex As Exception
      ErrorMsg(ex, Me.GetType, "Format")
    End Try
  End Sub

#End Region

#Region " Protected "
  ''' <summary>
  ''' This method loads nothing, so the OnCurrent handler below has no effect unless a derived form
  ''' overrides it.
  ''' </summary>
  Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)

  End Sub
#End Region

#Region " Component Events "
  Private Sub frmOrderDetailSN_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
    ' The call passes no argument, so blnReset is False.
    Me.LoadChildrenData()
  End Sub

  ''' <summary>
  ''' The getter is empty, so it returns Nothing.
  ''' </summary>
  Public ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
    Get

    End Get
  End Property

  Private Sub FormOnError(ByVal sender As System.Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
    With e
      ' Errors raised by the base form are shown with the class and routine that it reports.
      ErrorMsg(.Exception, .ClassType, .Routine)
    End With
  End Sub
#End Region

End Class
