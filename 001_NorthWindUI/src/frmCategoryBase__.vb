Imports System.ComponentModel
Imports NorthWind.BusinessObject
Imports VelreLor.Windows.Forms
Imports CSLA

''' <summary>
''' Edits a single Category business object. DataBind binds the ID, description, name and picture
''' editors to the current object and gives its Products collection to the product grid. Format
''' applies per-field formatting, takes the tab caption from the saved layout and then restores the
''' layout. When the base form raises OnCurrent, the category's products are loaded through
''' LoadChildrenData, and errors from any part of the form are passed to ErrorMsg.
''' </summary>
Public Class frmCategoryBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm
    Implements VelreLor.Windows.Forms.IPrintableForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region


    Public Overloads Overrides Sub DataBind()
        ' The cast is outside the Try, so a Current that is not a Category throws here and is not
        ' reported by ErrorMsg.
        Dim objBO As Category = CType(Me.Current, Category)
        Try
            MyBase.DataBind()
            BindField(txtCategoryID, "EditValue", objBO, "CategoryID")
            BindField(txtDescription, "Text", objBO, "Description")
            BindField(txtCategoryName, "EditValue", objBO, "CategoryName")
            BindField(pcePicture_, "EditValue", objBO, "Picture_")

            ' The grid is bound through IGrid to the category's own Products collection.
            CType(Me.gd__Product, IGrid).DataSource = (objBO.Products)

        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "DataBind")

        End Try
    End Sub

    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus()
        SetChildGridEditMode(Me.gd__Product)
    End Sub

    Public Overloads Overrides Sub Format()
        Try
            MyBase.Format()

            FormatControl(Me.txtCategoryID, "CategoryID", Me.lblCategoryID, AddressOf mControlHelper.XtrasTextEditFormatter, , AddressOf mControlHelper.EnabledSupporter)
            FormatControl(Me.txtDescription, "Description", Me.lblDescription, AddressOf mControlHelper.TextBoxFormatter, , AddressOf mControlHelper.EnabledSupporter)
            FormatControl(Me.txtCategoryName, "CategoryName", Me.lblCategoryName, AddressOf mControlHelper.XtrasTextEditFormatter, , AddressOf mControlHelper.EnabledSupporter)
            FormatControl(Me.pcePicture_, "Picture_", Me.lblPicture_, AddressOf mControlHelper.GeneralControlFormatter, , AddressOf mControlHelper.EnabledSupporter)

            ' The caption is looked up by the Product type's name. If that lookup throws,
            ' FormatGrid and LoadLayout are skipped.
            Me.tp__Product.Text = mobjApp.GetLayout.CXObjectLays.Item(GetType(Product).Name).ColCaptionText
            CType(Me.gd__Product, IGrid).FormatGrid()
            
            LoadLayout()


        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try

    End Sub

    

    ''' <summary>
    ''' Re-evaluates edit status, so it follows the grid on the newly selected tab.
    ''' </summary>
    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        UpdateEditStatus()
    End Sub

    Protected Overrides ReadOnly Property SelectedIGrid() As IGrid
        Get
            ' This relies on each tab page holding its grid as the first control. With only one
            ' tab, this returns gd__Product.
            Return Me.tabGrid.TabPages.Item(Me.tabGrid.SelectedIndex).Controls(0)
        End Get
    End Property

    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        ' blnReset is passed straight to LoadProducts, and OnCurrent calls this with the default
        ' False.
        CType(Me.Current, Category).LoadProducts(blnReset)

    End Sub

    Private Sub frmCategory_OnCurrent(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.OnCurrent
        LoadChildrenData()

    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get
            ' This form has no report viewer.
            Return Nothing
        End Get
    End Property

    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub

End Class
