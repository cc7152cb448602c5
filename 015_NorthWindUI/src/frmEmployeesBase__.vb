Partial Public Class frmEmployeesBase__
    Implements VelreLor.Windows.Forms.IPrintableForm

    ''' <summary>
    ''' The constructor calls InitializeComponent, which creates every control and tab page.
    ''' DataBind and Format read those fields, so they must run only after the form has been
    ''' constructed.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Public Methods"
    Public Overrides Sub DataBind()
        ' The cast is outside the Try. If Current is not an Employees object, the exception goes
        ' to the caller rather than to ErrorMsg.
        Dim objEmployees As NorthWind.BusinessObject.Employees = CType(Current, NorthWind.BusinessObject.Employees)
        Try
            ' The base binding runs first. All the field bindings below share one Try, so a
            ' failure anywhere, including in the base call, skips every binding after it.
            MyBase.DataBind()

            Me.BindField(txtEmployeeID, "Text", objEmployees, "EmployeeID")
            Me.BindField(txtLastName, "Text", objEmployees, "LastName")
            Me.BindField(txtFirstName, "Text", objEmployees, "FirstName")
            Me.BindField(txtTitle, "Text", objEmployees, "Title")
            Me.BindField(txtTitleOfCourtesy, "Text", objEmployees, "TitleOfCourtesy")
            ' The calendar combos bind BindableValue. The designer sets BindableValue to today's
            ' date, so an unbound combo would show today rather than the record's date.
            Me.BindField(jccBirthDate, "BindableValue", objEmployees, "BirthDate")
            Me.BindField(jccHireDate, "BindableValue", objEmployees, "HireDate")
            Me.BindField(txtAddress, "Text", objEmployees, "Address")
            Me.BindField(txtCity, "Text", objEmployees, "City")
            ' The region option group holds seven radio buttons, and the designer gives each one a
            ' two-letter Tag.
            Me.BindField(cogRegion, "Value", objEmployees, "Region")
            Me.BindField(txtPostalCode, "Text", objEmployees, "PostalCode")
            Me.BindField(txtCountry, "Text", objEmployees, "Country")
            Me.BindField(txtHomePhone, "Text", objEmployees, "HomePhone")
            Me.BindField(txtExtension, "Text", objEmployees, "Extension")
            Me.BindField(picPhoto, "Value", objEmployees, "Photo")
            Me.BindField(txtNotes, "Text", objEmployees, "Notes")
            ' The list binds SelectedValue to ReportsTo. Its items come from the loader passed to
            ' it in Format, and it is the only control that gets a loader.
            Me.BindField(lstReportsTo, "SelectedValue", objEmployees, "ReportsTo")
            Me.BindField(txtAge, "Text", objEmployees, "Age")
        Catch ex As Exception
            ' The routine name goes with the exception so ErrorMsg can report where the failure
            ' happened.
            ErrorMsg(ex, Me.GetType(), "DataBind")
        End Try
    End Sub
    Protected Overrides Sub UpdateControlEditStatus()
        ' Edit-status refresh is handed to the base helper with Nothing as its argument, so this
        ' form adds no per-control rules of its own.
        Me.FormatControlEditStatus(Nothing)
    End Sub
    Public Overrides Sub Format()
        Try
            MyBase.Format()
            ' Each call takes the control, the business property name, the caption label, a
            ' formatter, an optional loader and a supporter. Plain text boxes get
            ' ReadOnlySupporter. The calendars, region group, photo, notes and list get
            ' EnabledSupporter.
            MyBase.FormatControl(txtEmployeeID, "EmployeeID", lblEmployeeID, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtLastName, "LastName", lblLastName, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtFirstName, "FirstName", lblFirstName, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtTitle, "Title", lblTitle, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtTitleOfCourtesy, "TitleOfCourtesy", lblTitleOfCourtesy, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(jccBirthDate, "BirthDate", lblBirthDate, AddressOf mControlHelper.JanusCalendarComboFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(jccHireDate, "HireDate", lblHireDate, AddressOf mControlHelper.JanusCalendarComboFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtAddress, "Address", lblAddress, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtCity, "City", lblCity, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            ' The region group has no caption label and no formatter, so it passes Nothing for
            ' both and receives only the enabled handling.
            MyBase.FormatControl(cogRegion, "Region", Nothing, Nothing, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtPostalCode, "PostalCode", lblPostalCode, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtCountry, "Country", lblCountry, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtHomePhone, "HomePhone", lblHomePhone, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(txtExtension, "Extension", lblExtension, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            MyBase.FormatControl(picPhoto, "Photo", lblPhoto, AddressOf mControlHelper.GeneralControlFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            ' Notes is a text box, but unlike the other text boxes it uses EnabledSupporter rather
            ' than ReadOnlySupporter.
            MyBase.FormatControl(txtNotes, "Notes", lblNotes, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(lstReportsTo, "ReportsTo", lblReportsTo, AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.ComboListBoxLoader, AddressOf mControlHelper.EnabledSupporter)
            MyBase.FormatControl(txtAge, "Age", lblAge, AddressOf mControlHelper.TextBoxFormatter, Nothing, AddressOf mControlHelper.ReadOnlySupporter)
            ' LoadLayout runs only after every control has been formatted. Any failure in the
            ' calls above skips it.
            LoadLayout()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType(), "Format")
        End Try
    End Sub

    ''' <summary>
    ''' The method is empty because this form shows one employee with no child collections.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
    End Sub

#End Region

#Region " Form Events "
    Private Sub frmEmployees_OnCurrent(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.OnCurrent
        ' Each time the current record changes, the child load runs. With the empty override
        ' above, it does nothing.
        LoadChildrenData()
    End Sub
    ''' <summary>
    ''' The getter has no body, so in Visual Basic it always returns Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property ReportViewer() As Object
        Get

        End Get
    End Property
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        ' Errors raised through the base form's OnError event take the same ErrorMsg path as the
        ' Try blocks in DataBind and Format.
        ErrorMsg(e.Exception, e.ClassType, e.Routine)
    End Sub
#End Region
End Class
