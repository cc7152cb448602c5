Option Explicit On
Option Strict On

Imports NorthWind.BusinessObject
Imports VelreLor.UserInterface
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Forms.UserInterface

Public Class frmOrderDetailBase__
  Inherits CXMdiChildForm
  Implements IPrintableForm

  ''' <summary>
  ''' Runs the base DataBind first, then binds each editor to the same-named property of the current
  ''' OrderDetail, then points the two tab grids at its child collections.
  ''' </summary>
  Public Overrides Sub DataBind()
    Dim mobjObject As OrderDetail = CType(Me.Current, OrderDetail)
    Try
      'Call the base class implementation of DataBind
      MyBase.DataBind()
      ' Customize field binding. 
      Me.BindField(txtDiscount, "Text", mobjObject, "Discount")
      Me.BindField(txtOrderID, "Text", mobjObject, "OrderID")
      ' The product combo binds through Value rather than Text, so the property receives the
      ' selected item's value, not its display text.
      Me.BindField(jmcProductID, "Value", mobjObject, "ProductID")
      Me.BindField(txtQuantity, "Text", mobjObject, "Quantity")
      Me.BindField(txtUnitPrice, "Text", mobjObject, "UnitPrice")
      Me.BindField(txtSubtotal, "Text", mobjObject, "Subtotal")
      Me.BindField(txtProductName, "Text", mobjObject, "ProductName")

      ' BindChildren.
      gd__OrderDetailSN.DataSource = mobjObject.OrderDetailSNs
      ' The grids show the collections themselves; their contents come from the load calls in
      ' LoadChildrenData.
      gd__OrderDetailColor.DataSource = mobjObject.OrderDetailColors

    Catch ex As Exception
      ' Errors are reported, not rethrown, so any bindings made before the failure stay in place.
      ErrorMsg(ex, Me.GetType(), "DataBind")
    End Try
  End Sub

  ''' <summary>
  ''' Passing Nothing applies edit status to the form's controls; each child grid needs its own
  ''' SetChildGridEditMode call, so a new grid must be added here.
  ''' </summary>
  Protected Overrides Sub UpdateControlEditStatus()
    Me.FormatControlEditStatus(Nothing)
    Me.SetChildGridEditMode(gd__OrderDetailSN)
    Me.SetChildGridEditMode(gd__OrderDetailColor)

  End Sub

  ' Format form and controls.
  Public Overrides Sub Format()
    ' Each FormatControl call pairs an editor with its property name, its label, a formatter and a
    ' status delegate. Text boxes use ReadOnlySupporter; the product combo also gets a list loader
    ' and uses EnabledSupporter instead.
    Try
      ' Call the base class implementation of format.
      MyBase.Format()
      'Format the user editable controls
      MyBase.FormatControl(txtDiscount, "Discount", lblDiscount, New ControlFormatterDelegate(AddressOf mControlHelper.TextBoxFormatter), Nothing, New ControlStatusFormatterDelegate(AddressOf mControlHelper.ReadOnlySupporter))
      MyBase.FormatControl(txtOrderID, "OrderID", lblOrderID, New ControlFormatterDelegate(AddressOf mControlHelper.TextBoxFormatter), Nothing, New ControlStatusFormatterDelegate(AddressOf mControlHelper.ReadOnlySupporter))
      MyBase.FormatControl(jmcProductID, "ProductID", lblProductID, New ControlFormatterDelegate(AddressOf mControlHelper.JanusMultiColumnComboFormatter), New LoadComboListDelegate(AddressOf mControlHelper.JanusMultiColumnComboLoader), New ControlStatusFormatterDelegate(AddressOf mControlHelper.EnabledSupporter))
      MyBase.FormatControl(txtQuantity, "Quantity", lblQuantity, New ControlFormatterDelegate(AddressOf mControlHelper.TextBoxFormatter), Nothing, New ControlStatusFormatterDelegate(AddressOf mControlHelper.ReadOnlySupporter))
      MyBase.FormatControl(txtUnitPrice, "UnitPrice", lblUnitPrice, New ControlFormatterDelegate(AddressOf mControlHelper.TextBoxFormatter), Nothing, New ControlStatusFormatterDelegate(AddressOf mControlHelper.ReadOnlySupporter))
      MyBase.FormatControl(txtSubtotal, "Subtotal", lblSubtotal, New ControlFormatterDelegate(AddressOf mControlHelper.TextBoxFormatter), Nothing, New ControlStatusFormatterDelegate(AddressOf mControlHelper.ReadOnlySupporter))
      MyBase.FormatControl(txtProductName, "ProductName", lblProductName, New ControlFormatterDelegate(AddressOf mControlHelper.TextBoxFormatter), Nothing, New ControlStatusFormatterDelegate(AddressOf mControlHelper.ReadOnlySupporter))
      ' The tab caption is looked up by the child type's name, for example "OrderDetailSN", and
      ' replaces the caption set in the designer.
      tp__OrderDetailSN.Text = mobjApp.GetLayout.CXObjectLays(GetType(OrderDetailSN).Name).ColCaptionText
      gd__OrderDetailSN.FormatGrid()
      tp__OrderDetailColor.Text = mobjApp.GetLayout.CXObjectLays(GetType(OrderDetailColor).Name).ColCaptionText
      ' LoadLayout runs only after both grids have been formatted.
      gd__OrderDetailColor.FormatGrid()
      ' Load grid layouts
      LoadLayout()
    Catch ex As Exception
      ErrorMsg(ex, Me.GetType(), "Format")
    End Try
  End Sub

  Protected Overrides ReadOnly Property SelectedIGrid() As IGrid
    Get
      ' Each tab page must keep its grid as its first control, or this cast fails.
      Return CType(Me.tabGrid.SelectedTab.Controls(0), IGrid)
    End Get
  End Property

  ''' <summary>
  ''' The same blnReset flag goes to both loads. It defaults to False.
  ''' </summary>
  Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
    CType(Me.Current, OrderDetail).LoadOrderDetailSNs(blnReset)
    CType(Me.Current, OrderDetail).LoadOrderDetailColors(blnReset)

  End Sub

  Private Sub frmOrderDetail_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.OnCurrent
    ' Every change of current record reloads both child lists without a reset.
    LoadChildrenData()
  End Sub

  Public Overrides ReadOnly Property ReportViewer() As Object Implements IPrintableForm.ReportViewer
    Get
    End Get
  End Property

  ''' <summary>
  ''' Reports errors raised by the form through the same ErrorMsg routine, using the class and
  ''' routine carried in the event.
  ''' </summary>
  Private Sub FormOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs) Handles Me.OnError
    With e
      ErrorMsg(.Exception, .ClassType, .Routine)
    End With
  End Sub

  Public Sub New()
    ' InitializeComponent runs after the base constructor, so the designer controls exist before
    ' Format or DataBind touch them.
    MyBase.New()
    InitializeComponent()
  End Sub

End Class
