Partial Public Class frmCustomerBase__
    Implements VelreLor.Windows.Forms.IPrintableForm

    ''' <summary>
    ''' InitializeComponent must run before anything else touches the form, because DataBind and
    ''' Format use txtAddress and the other controls, which are Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Overrides Sub DataBind()
        ' The cast sits outside the Try, so a Current of another type throws to the caller instead
        ' of reaching ErrorMsg. A Current of Nothing casts without error.
        Dim Current As NorthWind.BusinessObject.Customer = CType(Me.Current, NorthWind.BusinessObject.Customer)

        Try
            ' The base binding runs first. Then each TextEdit's EditValue is tied to the Customer
            ' property of the same name. The names are strings, so the compiler will not catch a
            ' renamed Customer property.
            MyBase.DataBind()
            Me.BindField(txtAddress, "EditValue", Current, "Address")
            Me.BindField(txtCity, "EditValue", Current, "City")
            Me.BindField(txtCompanyName, "EditValue", Current, "CompanyName")
            Me.BindField(txtContactName, "EditValue", Current, "ContactName")
            Me.BindField(txtContactTitle, "EditValue", Current, "ContactTitle")
            Me.BindField(txtCountry, "EditValue", Current, "Country")
            Me.BindField(txtCustomerID, "EditValue", Current, "CustomerID")
            Me.BindField(txtFax, "EditValue", Current, "Fax")
            Me.BindField(txtPhone, "EditValue", Current, "Phone")
            Me.BindField(txtPostalCode, "EditValue", Current, "PostalCode")
            Me.BindField(txtRegion, "EditValue", Current, "Region")
            Me.BindField(txtPhone2, "EditValue", Current, "Phone2")
            Me.BindField(txtFax2, "EditValue", Current, "Fax2")
            Me.BindField(txtCellPhone, "EditValue", Current, "CellPhone")
            Me.BindField(txtCellPhone2, "EditValue", Current, "CellPhone2")
        Catch ex As Exception
            ' A failure in any BindField stops the bindings after it, so later editors stay
            ' unbound. The error is reported under the routine name "DataBind".
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try
    End Sub


    ''' <summary>
    ''' Edit status is refreshed by passing Nothing to the shared FormatControlEditStatus helper
    ''' rather than naming a control.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()
        Me.FormatControlEditStatus(Nothing)
    End Sub

    Public Overrides Sub Format()
        Dim cntrl As Control
        Dim lblText As System.Windows.Forms.Label

        Try
            ' Base formatting runs first. Each editor is then passed with its label and field name
            ' to FormatControl, along with the text formatter, Nothing for the fifth argument and
            ' EnabledSupporter. cntrl and lblText only hold the pair currently being formatted.
            MyBase.Format()

            cntrl = txtAddress
            lblText = lblAddress
            MyBase.FormatControl(cntrl, "Address", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtCity
            lblText = lblCity
            MyBase.FormatControl(cntrl, "City", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtCompanyName
            lblText = lblCompanyName
            MyBase.FormatControl(cntrl, "CompanyName", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtContactName
            lblText = lblContactName
            MyBase.FormatControl(cntrl, "ContactName", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtContactTitle
            lblText = lblContactTitle
            MyBase.FormatControl(cntrl, "ContactTitle", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtCountry
            lblText = lblCountry
            MyBase.FormatControl(cntrl, "Country", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtCustomerID
            lblText = lblCustomerID
            MyBase.FormatControl(cntrl, "CustomerID", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtFax
            lblText = lblFax
            MyBase.FormatControl(cntrl, "Fax", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtPhone
            lblText = lblPhone
            MyBase.FormatControl(cntrl, "Phone", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtPostalCode
            lblText = lblPostalCode
            MyBase.FormatControl(cntrl, "PostalCode", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtRegion
            lblText = lblRegion
            MyBase.FormatControl(cntrl, "Region", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtPhone2
            lblText = lblPhone2
            MyBase.FormatControl(cntrl, "Phone2", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtFax2
            lblText = lblFax2
            MyBase.FormatControl(cntrl, "Fax2", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtCellPhone
            lblText = lblCellPhone
            MyBase.FormatControl(cntrl, "CellPhone", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            cntrl = txtCellPhone2
            lblText = lblCellPhone2
            MyBase.FormatControl(cntrl, "CellPhone2", lblText, AddressOf XtrasTextEditFormatter, Nothing, AddressOf EnabledSupporter)

            ' The layout is loaded only after every control is formatted. An exception in any
            ' FormatControl call skips the remaining controls and LoadLayout.
            LoadLayout()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub

    ''' <summary>
    ''' The body is empty, so moving to another record loads no child data here.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)

    End Sub

    ''' <summary>
    ''' When the current record changes, this handler calls LoadChildrenData with blnReset left at
    ''' its default of False.
    ''' </summary>
    Private Sub frmCustomer_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get

        End Get
    End Property

    ''' <summary>
    ''' Errors the base form raises through OnError go to the same ErrorMsg as errors caught here,
    ''' using the class type and routine name carried in the event arguments.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub
End Class
