Option Strict On
Option Explicit On 

Imports System.Drawing.Design

Imports VelreLor.BusinessObject
Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Forms.mControlHelper
Imports NorthWind.BusinessObject

''' <summary>
''' Holds the customer form's behavior. DataBind ties each text box to a Customer property. Format
''' gives each box its formatting and an edit-status supporter. Errors raised by the base form are
''' reported through ErrorMsg.
''' </summary>
Public Class frmCustomerBase__
    Inherits CXMdiChildForm
    Implements IPrintableForm

    Sub New()
        ' InitializeComponent must follow the base constructor, since DataBind and Format read the
        ' control fields it creates and those fields are Nothing until it runs.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Overrides Sub DataBind()

        ' The cast sits outside the Try, so if Current is some other type the exception leaves
        ' DataBind instead of reaching ErrorMsg.
        Dim objCustomer As NorthWind.BusinessObject.Customer = CType(Current, NorthWind.BusinessObject.Customer)

        Try

            ' Base binding runs before the per-field bindings. Each call below maps a control's
            ' Text to the Customer property named in quotes, for example mskCellPhone2 to
            ' CellPhone2.
            MyBase.DataBind()

            BindField(txtAddress, "Text", objCustomer, "Address")

            BindField(txtCity, "Text", objCustomer, "City")

            BindField(txtCompanyName, "Text", objCustomer, "CompanyName")

            BindField(txtContactName, "Text", objCustomer, "ContactName")

            BindField(txtContactTitle, "Text", objCustomer, "ContactTitle")

            BindField(txtCountry, "Text", objCustomer, "Country")

            BindField(txtCustomerID, "Text", objCustomer, "CustomerID")

            BindField(mskFax, "Text", objCustomer, "Fax")

            BindField(mskPhone, "Text", objCustomer, "Phone")

            BindField(mskPostalCode, "Text", objCustomer, "PostalCode")

            BindField(txtRegion, "Text", objCustomer, "Region")


            BindField(mskPhone2, "Text", objCustomer, "Phone2")

            BindField(mskFax2, "Text", objCustomer, "Fax2")

            BindField(mskCellPhone, "Text", objCustomer, "CellPhone")

            BindField(mskCellPhone2, "Text", objCustomer, "CellPhone2")


        Catch ex As System.Exception
            ' A failure stops the remaining bindings, so controls after the failing one stay
            ' unbound, and the error is reported under the routine name DataBind.
            ErrorMsg(ex, Me.GetType(), "DataBind")
        End Try

    End Sub

    Protected Overrides Sub UpdateControlEditStatus()

        FormatControlEditStatus(Nothing)

    End Sub

    Public Overrides Sub Format()

        Try

            MyBase.Format()

            ' Each call links a control to a property name and its label, formats it as a text
            ' box, and picks a supporter. ReadOnlySupporter goes to the name, ID, region, city,
            ' country and address boxes, and EnabledSupporter to the phone, fax and postal code
            ' boxes.
            MyBase.FormatControl(txtAddress, "Address", lblAddress, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            MyBase.FormatControl(txtCity, "City", lblCity, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            MyBase.FormatControl(txtCompanyName, "CompanyName", lblCompanyName, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            MyBase.FormatControl(txtContactName, "ContactName", lblContactName, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            MyBase.FormatControl(txtContactTitle, "ContactTitle", lblContactTitle, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            MyBase.FormatControl(txtCountry, "Country", lblCountry, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            MyBase.FormatControl(txtCustomerID, "CustomerID", lblCustomerID, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)

            MyBase.FormatControl(mskFax, "Fax", lblFax, AddressOf TextBoxFormatter, Nothing, AddressOf EnabledSupporter)

            MyBase.FormatControl(mskPhone, "Phone", lblPhone, AddressOf TextBoxFormatter, Nothing, AddressOf EnabledSupporter)

            MyBase.FormatControl(mskPostalCode, "PostalCode", lblPostalCode, AddressOf TextBoxFormatter, Nothing, AddressOf EnabledSupporter)

            MyBase.FormatControl(txtRegion, "Region", lblRegion, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)


            MyBase.FormatControl(mskPhone2, "Phone2", lblPhone2, AddressOf TextBoxFormatter, Nothing, AddressOf EnabledSupporter)

            MyBase.FormatControl(mskFax2, "Fax2", lblFax2, AddressOf TextBoxFormatter, Nothing, AddressOf EnabledSupporter)

            MyBase.FormatControl(mskCellPhone, "CellPhone", lblCellPhone, AddressOf TextBoxFormatter, Nothing, AddressOf EnabledSupporter)

            MyBase.FormatControl(mskCellPhone2, "CellPhone2", lblCellPhone2, AddressOf TextBoxFormatter, Nothing, AddressOf EnabledSupporter)


            ' LoadLayout runs last and only after every control has been formatted, because an
            ' exception earlier in the block skips it.
            LoadLayout()

        Catch ex As System.Exception
            ErrorMsg(ex, Me.GetType(), "Format")
        End Try

    End Sub

    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)

    End Sub
    ''' <summary>
    ''' Each OnCurrent from the base form calls LoadChildrenData with blnReset left False; the
    ''' override above has an empty body, so this class loads nothing further when the current
    ''' record changes.
    ''' </summary>
    Private Sub frmCustomer_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent

        LoadChildrenData()

    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get

        End Get
    End Property

    ''' <summary>
    ''' Routes the base form's error event to the same ErrorMsg used by DataBind and Format, passing
    ''' the exception, class type and routine name carried in the event args.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs) Handles MyBase.OnError

        With e

            ErrorMsg(.Exception, .ClassType, .Routine)

        End With

    End Sub

End Class
