Imports VelreLor.UserInterface.Layout
Imports NorthWind.BusinessObject
Imports VelreLor.Windows.Forms

''' <summary>
''' Binds one Category business object to four edit fields and its Products collection to the grid
''' on the only tab. Control formatting is driven by layout metadata, and errors from binding,
''' formatting and the base form's OnError event all go to ErrorMsg.
''' </summary>
Public Class frmCategoryBase__
    Implements IPrintableForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " DataBind(); databind all control; Special handle, override "
    Public Overrides Sub DataBind()

        ' The cast sits before the Try, so ErrorMsg only receives failures from the base binding
        ' and the field bindings that follow it.
        Dim objBusinesObj As Category = DirectCast(Current, Category)
        Try
            ' Base binding runs first, then each control is tied to the matching Category property
            ' by name.
            MyBase.DataBind()
            BindField(txtCategoryID, "Text", objBusinesObj, "CategoryID")
            BindField(txtDescription, "Text", objBusinesObj, "Description")
            BindField(txtCategoryName, "Text", objBusinesObj, "CategoryName")
            BindField(picPicture_, "Value", objBusinesObj, "Picture_")
            gd__Product.DataSource = objBusinesObj.Products
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try

    End Sub
#End Region

#Region " UpdateControlEditStatus(); config readonly, enbabled, bgcolor, tab... "
    ''' <summary>
    ''' Field edit states are applied first, then the product grid's edit mode is set from the same
    ''' form state.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()

        Me.FormatControlEditStatus(Nothing)
        SetChildGridEditMode(gd__Product)

    End Sub
#End Region

#Region " Format(); config readonly, enbabled, bgcolor, tab... "
    Public Overrides Sub Format()
        Try
            MyBase.Format()

            ' CategoryID and CategoryName are locked through ReadOnlySupporter, while Description
            ' and the picture use EnabledSupporter; each call pairs a control with its layout
            ' property name and its caption label.
            MyBase.FormatControl(txtCategoryID, "CategoryID", lblCategoryID, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtDescription, "Description", lblDescription, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtCategoryName, "CategoryName", lblCategoryName, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(picPicture_, "Picture_", lblPicture_, AddressOf mControlHelper.GeneralControlFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)

            '===Child Form - Begin===
            'Format child forms--begin
            tp__Product.Text = mobjApp.GetLayout().CXObjectLays(GetType(Product).Name).ColCaptionText
            ' By this point the tab caption has replaced the designer text "Products" with the
            ' caption from the layout's Product entry.
            gd__Product.FormatGrid()
            'Format child forms--end
            '===Child Form - End===

            LoadLayout()

        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub
#End Region

#Region " mForm Events handler "

    ''' <summary>
    ''' Switching tabs re-applies edit status so the newly shown grid gets its mode.
    ''' </summary>
    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        UpdateEditStatus()
    End Sub
    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' Assumes each tab page holds its grid as its first control; with one tab this is
            ' always gd__Product.
            Return tabGrid.TabPages(tabGrid.SelectedIndex).Controls(0)
        End Get
    End Property

    ''' <summary>
    ''' blnReset is passed unchanged to Category.LoadProducts.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        DirectCast(Current, Category).LoadProducts(blnReset)
    End Sub

    Private Sub frmCategory_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.OnCurrent
        ' Every change of current record reloads products without a reset.
        Me.LoadChildrenData()    'Child form load data
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements IPrintableForm.ReportViewer
        Get

        End Get
    End Property
    'Handle Form Error if form is not created of does not implmente the same member as X.

    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        ' Uses the exception, class type and routine name carried by the event arguments, as
        ' DataBind and Format do with their own values.
        ErrorMsg(e.Exception, e.ClassType, e.Routine)
    End Sub
#End Region

End Class
