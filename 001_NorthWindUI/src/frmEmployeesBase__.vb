Option Explicit On

Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Controls
Imports DevExpress.XtraEditors
Imports NorthWind.BusinessObject
Imports VelreLor.Configuration
Imports VelreLor.Services
Imports VelreLor.Services.GenericHelper

Partial Public Class frmEmployeesBase__
    Implements IPrintableForm

    ''' <summary>
    ''' InitializeComponent creates every editor, label and tab page, so DataBind and Format can
    ''' only run once this constructor has finished.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "DataBinding"
    ''' <summary>
    ''' Reads the current Employees object once into objEntity and ties each editor to one of its
    ''' properties. The property names are plain strings, so a misspelt or renamed property is not
    ''' caught when compiling.
    ''' </summary>
    Public Overrides Sub DataBind()
        ' Data Bind
        Dim objEntity As Employees = Me.Current
        Try
            ' Base binding runs before the field bindings below are added.
            MyBase.DataBind()

            ' Most editors here are DevExpress editors and bind through EditValue; the exceptions
            ' are noted where they occur.
            Me.BindField(txtEmployeeID, "EditValue", objEntity, "EmployeeID")
            Me.BindField(txtLastName, "EditValue", objEntity, "LastName")
            Me.BindField(txtFirstName, "EditValue", objEntity, "FirstName")
            Me.BindField(txtTitle, "EditValue", objEntity, "Title")
            Me.BindField(txtTitleOfCourtesy, "EditValue", objEntity, "TitleOfCourtesy")
            Me.BindField(dteBirthDate, "EditValue", objEntity, "BirthDate")
            Me.BindField(dteHireDate, "EditValue", objEntity, "HireDate")
            Me.BindField(txtAddress, "EditValue", objEntity, "Address")
            Me.BindField(txtCity, "EditValue", objEntity, "City")
            ' cogRegion is bound through Value, not EditValue. Its radio buttons carry two-letter
            ' Tag strings such as "EU" or "US", set in the designer.
            Me.BindField(cogRegion, "Value", objEntity, "Region")
            Me.BindField(txtPostalCode, "EditValue", objEntity, "PostalCode")
            Me.BindField(txtCountry, "EditValue", objEntity, "Country")
            Me.BindField(txtHomePhone, "EditValue", objEntity, "HomePhone")
            Me.BindField(txtExtension, "EditValue", objEntity, "Extension")
            Me.BindField(pcePhoto, "EditValue", objEntity, "Photo")
            ' txtNotes is a plain WinForms TextBox, which has no EditValue, so its Text property
            ' is bound instead.
            Me.BindField(txtNotes, "Text", objEntity, "Notes")
            ' The ListBox binds through SelectedValue. In Format it is the only control given a
            ' loader, ComboListBoxLoader.
            Me.BindField(lstReportsTo, "SelectedValue", objEntity, "ReportsTo")
            Me.BindField(txtAge, "EditValue", objEntity, "Age")

        Catch ex As Exception
            ' If one BindField call throws, the calls after it are skipped and those fields stay
            ' unbound. The exception goes to ErrorMsg with this form's type and the routine name
            ' instead of propagating to the caller.
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try
    End Sub
#End Region

    Protected Overrides Sub UpdateControlEditStatus()
        ' Nothing is passed as the argument, so no control gets special edit-status handling
        ' beyond the shared role-based rules.
        FormatControlEditStatus(Nothing)

    End Sub


    Public Overrides Sub Format()
        ' Formatting should be done once per Form. 
        ' Some of the control formatting can be done 
        ' by mControlHelper's formatting subroutines,
        ' the rest of the formatting can be done control by 
        ' control in this subroutine.
        '
        ' FormControlEditStatus will automatically enable or disable
        ' controls according to the user's role.  This subroutine 
        ' can be overridden to handle special conditions that can't
        ' be done by the simple framework.
        '

        Try
            ' Base formatting runs first, then each control is formatted.
            MyBase.Format()

            ' Format Controls
            FormatControl(txtEmployeeID, "EmployeeID", lblEmployeeID, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            ' Each call passes the editor, the same Employees property name used in DataBind, the
            ' label, then a formatter, an optional loader and the enabled supporter. A field that
            ' is added or renamed must change in both methods.
            FormatControl(txtLastName, "LastName", lblLastName, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtFirstName, "FirstName", lblFirstName, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtTitle, "Title", lblTitle, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtTitleOfCourtesy, "TitleOfCourtesy", lblTitleOfCourtesy, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            ' Date editors and the picture editor use GeneralControlFormatter rather than
            ' XtrasTextEditFormatter.
            FormatControl(dteBirthDate, "BirthDate", lblBirthDate, _
                           AddressOf mControlHelper.GeneralControlFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(dteHireDate, "HireDate", lblHireDate, _
                           AddressOf mControlHelper.GeneralControlFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtAddress, "Address", lblAddress, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtCity, "City", lblCity, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            ' cogRegion has no label and no formatter, so only EnabledSupporter applies to it. Its
            ' captions come from its own radio buttons.
            FormatControl(cogRegion, "Region", Nothing, _
                           Nothing, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtPostalCode, "PostalCode", lblPostalCode, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtCountry, "Country", lblCountry, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtHomePhone, "HomePhone", lblHomePhone, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtExtension, "Extension", lblExtension, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(pcePhoto, "Photo", lblPhoto, _
                           AddressOf mControlHelper.GeneralControlFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            ' txtNotes is a WinForms TextBox rather than a TextEdit, so it gets TextBoxFormatter.
            FormatControl(txtNotes, "Notes", lblNotes, _
                           AddressOf mControlHelper.TextBoxFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)
            ' This is the one call that supplies a loader as well as a formatter.
            FormatControl(lstReportsTo, "ReportsTo", lblReportsTo, _
                           AddressOf mControlHelper.GeneralControlFormatter, AddressOf mControlHelper.ComboListBoxLoader, _
                           AddressOf mControlHelper.EnabledSupporter)
            FormatControl(txtAge, "Age", lblAge, _
                           AddressOf mControlHelper.XtrasTextEditFormatter, Nothing, _
                           AddressOf mControlHelper.EnabledSupporter)

            ' LoadLayout runs only after every control has been formatted.
            LoadLayout()

        Catch ex As Exception
            ' An exception in any FormatControl call skips the rest of the formatting and
            ' LoadLayout.
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub

    ''' <summary>
    ''' The body is empty, so the OnCurrent call below loads nothing extra when the current record
    ''' changes.
    ''' </summary>
    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)

    End Sub


    ''' <summary>
    ''' Handles the base form's OnCurrent event and calls LoadChildrenData with blnReset left at
    ''' False.
    ''' </summary>
    Private Sub frmEmployees_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        LoadChildrenData()
    End Sub

#Region "IprintableForm"

    ''' <summary>
    ''' The getter has no statements, so in Visual Basic it returns Nothing to every caller of
    ''' IPrintableForm.ReportViewer.
    ''' </summary>
    Public ReadOnly Property ReportViewer() As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get

        End Get
    End Property
#End Region

    ''' <summary>
    ''' Errors raised by the base form go to the same ErrorMsg used in DataBind and Format, taking
    ''' the exception, class type and routine from the event args.
    ''' </summary>
    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError

        With e
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With

    End Sub
End Class
