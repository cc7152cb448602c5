Imports VelreLor
Imports VelreLor.Windows.Forms
Imports NorthWind.BusinessObject

Partial Public Class frmSupplierBase__
    Implements VelreLor.Windows.Forms.IPrintableForm

#Region "Data Access"

    Public Overrides Sub DataBind()

        ' Current is cast to Supplier before the Try, so a failed cast goes to the caller rather
        ' than to ErrorMsg.
        Dim bo As Supplier = CType(Current, Supplier)

        Try

            'Data bind
            MyBase.DataBind()

            ' Each BindField call links a control's Text property to the Supplier property of the
            ' same name. The base DataBind above runs first.
            BindField(txtAddress, "Text", bo, "Address")
            BindField(txtCity, "Text", bo, "City")
            BindField(txtCompanyName, "Text", bo, "CompanyName")
            BindField(txtContactName, "Text", bo, "ContactName")
            BindField(txtContactTitle, "Text", bo, "ContactTitle")
            BindField(txtCountry, "Text", bo, "Country")
            BindField(jmeFax, "Text", bo, "Fax")
            BindField(txtHomePage, "Text", bo, "HomePage")
            BindField(jmePhone, "Text", bo, "Phone")
            BindField(jmePostalCode, "Text", bo, "PostalCode")
            BindField(txtRegion, "Text", bo, "Region")
            BindField(txtSupplierID, "Text", bo, "SupplierID")
            ' The products grid is not bound field by field. It takes the supplier's whole child
            ' collection as its DataSource, so it lists every product of the current record.
            gd__Alphabetical_List_of_Products.DataSource = bo.Alphabetical_List_of_Productses

        Catch ex As Exception
            ' A failure here is reported with this form's type and the routine name, and the
            ' method then returns normally. Any bindings made before the failure stay in place.
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try

    End Sub

    Protected Overrides Sub UpdateControlEditStatus()

        FormatControlEditStatus(Nothing)
        ' After the field controls are handled, the child grid's edit mode is set separately, so a
        ' grid added to another tab needs its own call here.
        SetChildGridEditMode(gd__Alphabetical_List_of_Products)

    End Sub

#End Region

#Region "Format"

    Public Overrides Sub Format()

        Try

            'Format

            MyBase.Format()

            ' Plain text boxes use ReadOnlySupporter, while the fax, phone and postal code mask
            ' edits below use EnabledSupporter. Changing a field's control type means changing its
            ' formatter and supporter too.
            FormatControl(txtAddress, "Address", lblAddress, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtCity, "City", lblCity, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtCompanyName, "CompanyName", lblCompanyName, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtContactName, "ContactName", lblContactName, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtContactTitle, "ContactTitle", lblContactTitle, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtCountry, "Country", lblCountry, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(jmeFax, "Fax", lblFax, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtHomePage, "HomePage", lblHomePage, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(jmePhone, "Phone", lblPhone, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(jmePostalCode, "PostalCode", lblPostalCode, AddressOf JanusMaskEditFormatter, Nothing, AddressOf EnabledSupporter)
            FormatControl(txtRegion, "Region", lblRegion, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            FormatControl(txtSupplierID, "SupplierID", lblSupplierID, AddressOf TextBoxFormatter, Nothing, AddressOf ReadOnlySupporter)
            ' The tab caption comes from the layout's ColCaptionText for the
            ' Alphabetical_List_of_Products type, not from the text set in the designer.
            tp__Alphabetical_List_of_Products.Text = mobjApp.GetLayout.CXObjectLays(GetType(Alphabetical_List_of_Products).Name).ColCaptionText
            gd__Alphabetical_List_of_Products.FormatGrid()

            ' The saved layout is applied only after every control and the grid have been
            ' formatted.
            LoadLayout()

        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try

    End Sub

    Protected Overrides ReadOnly Property SelectedIGrid() As VelreLor.Windows.Forms.IGrid
        Get
            ' Controls(0) is the grid because each tab page holds exactly one control. Putting
            ' another control ahead of it on a page would make this cast fail.
            Return CType(tabGrid.SelectedTab.Controls(0), VelreLor.Windows.Forms.IGrid)
        End Get
    End Property
#End Region

#Region "Tab children"

    Protected Overrides Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        ' blnReset is passed on to the Supplier, which loads the product list shown by the grid.
        CType(Current, Supplier).LoadAlphabetical_List_of_Productses(blnReset)
    End Sub

#End Region

    Private Sub frmSupplier_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.OnCurrent
        ' Every time the current record changes, the children are reloaded with blnReset left at
        ' its default of False.
        LoadChildrenData()
    End Sub

    Public Overrides ReadOnly Property ReportViewer As Object Implements VelreLor.Windows.Forms.IPrintableForm.ReportViewer
        Get

        End Get
    End Property

    Private Sub FormOnError(ByVal sender As Object, ByVal e As VelreLor.Windows.Forms.FormExceptionEventArgs) Handles MyBase.OnError
        With e
            ' Errors raised by the base form go through the same ErrorMsg routine, using the class
            ' type and routine name carried in the event args.
            ErrorMsg(.Exception, .ClassType, .Routine)
        End With
    End Sub

End Class
