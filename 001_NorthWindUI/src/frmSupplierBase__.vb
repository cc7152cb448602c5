Imports NorthWind.BusinessObject
Imports VelreLor.Application

Partial Public Class frmSupplierBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm
    Implements VelreLor.Windows.Forms.IPrintableForm

    ''' <summary>
    ''' The constructor builds the designer controls after the base form is set up. DataBind and
    ''' Format both pass the txt and lbl fields, and those fields stay Nothing until
    ''' InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The property names are passed as strings, so renaming a Supplier property is not caught at
    ''' compile time. The assignment to Supplier sits before the Try, so any exception it raises is
    ''' outside the handler below.
    ''' </summary>
    Public Overloads Overrides Sub DataBind()
        Dim Supplier As Supplier = Me.Current
        Try
            ' The base binding runs first, and then each editor's EditValue is tied to its
            ' Supplier property.
            MyBase.DataBind()
            Me.BindField(Me.txtAddress, "EditValue", Supplier, "Address")
            Me.BindField(Me.txtCity, "EditValue", Supplier, "City")
            Me.BindField(Me.txtCompanyName, "EditValue", Supplier, "CompanyName")
            Me.BindField(Me.txtContactName, "EditValue", Supplier, "ContactName")
            Me.BindField(Me.txtContactTitle, "EditValue", Supplier, "ContactTitle")
            Me.BindField(Me.txtCountry, "EditValue", Supplier, "Country")
            Me.BindField(Me.txtFax, "EditValue", Supplier, "Fax")
            Me.BindField(Me.txtHomePage, "EditValue", Supplier, "HomePage")
            Me.BindField(Me.txtPhone, "EditValue", Supplier, "Phone")
            Me.BindField(Me.txtPostalCode, "EditValue", Supplier, "PostalCode")
            Me.BindField(Me.txtRegion, "EditValue", Supplier, "Region")
            Me.BindField(Me.txtSupplierID, "EditValue", Supplier, "SupplierID")


        Catch ex As Exception
            ' Any exception is reported with the form type and the routine name "DataBind", and
            ' the method then returns normally. The BindField calls after the failing one are
            ' skipped.
            [Global].ErrorMsg(ex, Me.GetType, "DataBind")
        End Try
    End Sub

    Protected Overrides Sub UpdateControlEditStatus()

        ' Edit-status formatting is handed on whole, with Nothing as the argument.
        Me.FormatControlEditStatus(Nothing)
    End Sub


    ''' <summary>
    ''' Base formatting runs first. Each editor is then paired with its label and property name, and
    ''' each gets the same text-edit formatter and enabled supporter, with Nothing for the middle
    ''' delegate.
    ''' </summary>
    Public Overloads Overrides Sub Format()
        Try
            MyBase.Format()

            MyBase.FormatControl(txtAddress, "Address", lblAddress, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtCity, "City", lblCity, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtCompanyName, "CompanyName", lblCompanyName, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtContactName, "ContactName", lblContactName, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtContactTitle, "ContactTitle", lblContactTitle, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtCountry, "Country", lblCountry, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtFax, "Fax", lblFax, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtHomePage, "HomePage", lblHomePage, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtPhone, "Phone", lblPhone, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtPostalCode, "PostalCode", lblPostalCode, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtRegion, "Region", lblRegion, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtSupplierID, "SupplierID", lblSupplierID, AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)


            ' LoadLayout is reached only if every FormatControl call above returned without
            ' throwing; otherwise control jumps to the handler.
            Me.LoadLayout()
        Catch ex As Exception
            [Global].ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub

    ''' <summary>
    ''' This override is left empty, so the OnCurrent handler's call and the blnReset flag do
    ''' nothing here. A derived form that overrides it gets the call on every OnCurrent.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
    End Sub

    Private Sub frmSupplier_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        ' Called without an argument, so blnReset takes its default of False.
        LoadChildrenData()
    End Sub

#Region "IPrintableForm"

    'ReportViewer
    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get

        End Get
    End Property

    ''' <summary>
    ''' The base OnError event is reported through the same ErrorMsg call the Try blocks use. The
    ''' class type and routine come from the event args rather than from this form.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError

        With e
            [Global].ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub




#End Region
End Class
