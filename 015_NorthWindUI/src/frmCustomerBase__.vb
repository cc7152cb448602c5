Imports VelreLor.Windows.Forms
Imports System.ComponentModel
Imports VelreLor.BusinessObject

Partial Public Class frmCustomerBase__
    Implements IPrintableForm

#Region " Data Binding "
    ''' <summary>
    ''' The cast to Customer runs before the Try, so a Current that is not a Customer throws here
    ''' without being reported through ErrorMsg. Each control's Text is bound to the Customer
    ''' property named by the string, and the same names reappear in Format, so renaming a property
    ''' means changing both places.
    ''' </summary>
    Public Overrides Sub DataBind()
        Dim CurrentbusinessObject As NorthWind.BusinessObject.Customer = CType(Current, NorthWind.BusinessObject.Customer)
        Try
            ' The base binding runs first; the per-field bindings below are added only after it
            ' returns without error.
            MyBase.DataBind()

            BindField(txtAddress, "Text", CurrentbusinessObject, "Address")
            BindField(txtCity, "Text", CurrentbusinessObject, "City")
            BindField(txtCompanyName, "Text", CurrentbusinessObject, "CompanyName")
            BindField(txtContactName, "Text", CurrentbusinessObject, "ContactName")
            BindField(txtContactTitle, "Text", CurrentbusinessObject, "ContactTitle")
            BindField(txtCountry, "Text", CurrentbusinessObject, "Country")
            BindField(txtCustomerID, "Text", CurrentbusinessObject, "CustomerID")
            BindField(jmeFax, "Text", CurrentbusinessObject, "Fax")
            BindField(jmePhone, "Text", CurrentbusinessObject, "Phone")
            BindField(jmePostalCode, "Text", CurrentbusinessObject, "PostalCode")
            BindField(txtRegion, "Text", CurrentbusinessObject, "Region")
            BindField(jmePhone2, "Text", CurrentbusinessObject, "Phone2")
            BindField(jmeFax2, "Text", CurrentbusinessObject, "Fax2")
            BindField(jmeCellPhone, "Text", CurrentbusinessObject, "CellPhone")
            BindField(jmeCellPhone2, "Text", CurrentbusinessObject, "CellPhone2")

        Catch exc As System.Exception
            ' Any failing BindField skips every binding after it, and the failure is reported with
            ' this form's type and the routine name.
            ErrorMsg(exc, Me.GetType, "DataBind")
        End Try
    End Sub
#End Region

#Region " Status "
    ''' <summary>
    ''' Edit status is delegated entirely to FormatControlEditStatus, always with a Nothing
    ''' argument.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()
        FormatControlEditStatus(Nothing)
    End Sub
#End Region

#Region " Formatting & Layout"

    ''' <summary>
    ''' Plain text boxes get TextBoxFormatter with ReadOnlySupporter, while the Janus mask-edit
    ''' fields get JanusMaskEditFormatter with EnabledSupporter. Each call ties a control to its
    ''' Customer property name and its label, matching the names used in DataBind.
    ''' </summary>
    Public Overrides Sub Format()
        Try
            MyBase.Format()

            FormatControl(txtAddress, "Address", lblAddress, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtCity, "City", lblCity, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtCompanyName, "CompanyName", lblCompanyName, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtContactName, "ContactName", lblContactName, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtContactTitle, "ContactTitle", lblContactTitle, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtCountry, "Country", lblCountry, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtCustomerID, "CustomerID", lblCustomerID, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(jmeFax, "Fax", lblFax, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(jmePhone, "Phone", lblPhone, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(jmePostalCode, "PostalCode", lblPostalCode, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtRegion, "Region", lblRegion, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(jmePhone2, "Phone2", lblPhone2, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(jmeFax2, "Fax2", lblFax2, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(jmeCellPhone, "CellPhone", lblCellPhone, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(jmeCellPhone2, "CellPhone2", lblCellPhone2, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            ' The layout is loaded last, and only when every FormatControl call above succeeded;
            ' an exception in any of them skips it.
            LoadLayout()
        Catch exc As Exception
            ' Maneja el error. 
            ErrorMsg(exc, Me.GetType, "Format")
        End Try
    End Sub

#End Region

#Region " Load Children Data"
    ''' <summary>
    ''' The body is empty, so the call made on each OnCurrent event has no effect, whatever blnReset
    ''' is.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
    End Sub
#End Region

#Region " On Current "
    ''' <summary>
    ''' Runs whenever the base form raises OnCurrent and calls LoadChildrenData with blnReset left
    ''' at False.
    ''' </summary>
    Private Sub frmCustomer_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        LoadChildrenData()
    End Sub
#End Region

#Region " Ein Reporting Services Preview "
    ''' <summary>
    ''' The getter has no statements, so reading ReportViewer yields Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get
        End Get
    End Property
#End Region

#Region " On Error "
    ''' <summary>
    ''' Errors raised by the base form take the same ErrorMsg path as those caught in DataBind and
    ''' Format, passing the exception, class type and routine from the event arguments.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub
#End Region

#Region " Constructors "
    ''' <summary>
    ''' The controls used by DataBind and Format are created only in InitializeComponent, so it must
    ''' run during construction, after MyBase.New.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Inicializar Componentes del Formulario
        InitializeComponent()
    End Sub

#End Region

End Class
