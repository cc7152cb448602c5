' Page_Load does the setup only on the first request: it captions the toolbar, works out a return
' address, and reads the ReturnToList flag, the __Insert flag and the key into view state before
' calling DoRefreshPage. Later postbacks rely on that view state alone. RefreshData turns the
' stored key into an equality filter or, when inserting, a fresh Employees object, and DoDataBind
' copies the first item of DataSource into the controls. SaveData goes the other way, from the
' controls into a loaded or new object. The return address is kept in Session under this page's
' full URL, and view state holds that URL so the handlers can find the address again.
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebControls

''' <summary>
''' One employee, chosen by the EmployeeID request parameter or started blank with __Insert: Save, Undo, Print and Back, the same as the other record forms.
''' </summary>
Public Class EmployeesFormBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm

    ''' <summary>
    ''' Each control is named after the Employees property it shows. DoDataBind writes every one of
    ''' them, but SaveData reads back all except Employees___EmployeeIDX, so the key always comes
    ''' from view state and never from this box.
    ''' </summary>
    Protected WithEvents Employees___EmployeeIDX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___LastNameX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___FirstNameX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___TitleX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___TitleOfCourtesyX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___AddressX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___CityX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___RegionX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___PostalCodeX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___CountryX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___HomePhoneX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___ExtensionX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___PhotoX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Employees___BirthDateX As VelreLor.ASPNet.WebControls.DatePicker
    Protected WithEvents Employees___HireDateX As VelreLor.ASPNet.WebControls.DatePicker
    Protected WithEvents Employees___NotesX As VelreLor.ASPNet.WebControls.HtmlEditor
    Protected WithEvents Employees___ReportsToX As System.Web.UI.WebControls.DropDownList
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected WithEvents MyToolbar As VelreLor.ASPNet.WebControls.CXToolbar
    Protected Header As SiteHeader

    ''' <summary>
    ''' Page_Load uses the name of this type to fetch the layout, and SaveData passes it to
    ''' RefreshAssociatedLookups.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Employees)
        End Get
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bInsert, bReturnToList As Boolean

        If Not Page.IsPostBack Then
            MyToolbar.Buttons.Item("Save").Text = CXWebFormBase.GetGlobalResourceString("Save")
            MyToolbar.Buttons.Item("Undo").Text = CXWebFormBase.GetGlobalResourceString("Undo")
            MyToolbar.Buttons.Item("Print").Text = CXWebFormBase.GetGlobalResourceString("Print")
            MyToolbar.Buttons.Item("Back").Text = CXWebFormBase.GetGlobalResourceString("BackToList")

            ' The handlers need this URL on postbacks, because it is the Session key under which
            ' the return address is stored.
            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri
            ' The return address is set only on the first visit to this exact URL, query included,
            ' in the session, and later visits keep it. For example, arriving at
            ' EmployeesForm.aspx?EmployeeID=5 from the list stores the list's address under that
            ' URL. Coming to the same URL later from another page does not replace it.
            If Session.Item(Request.Url.AbsoluteUri) Is Nothing Then
                Dim strUrlReturnTo As String = String.Empty
                ' Only a referrer on the same host, compared without regard to case, is used. A
                ' missing referrer or one from another host falls back to the Employees list page.
                If Not Request.UrlReferrer Is Nothing AndAlso String.Compare(Request.UrlReferrer.Host, Request.Url.Host, True) = 0 Then
                    strUrlReturnTo = Request.UrlReferrer.AbsoluteUri
                End If
                If strUrlReturnTo = String.Empty Then
                    strUrlReturnTo = ResolveUrl("Employees.aspx")
                End If
                Session.Item(Request.Url.AbsoluteUri) = strUrlReturnTo
            End If

            Dim oLay As VelreLor.UserInterface.Layout.CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = oLay.CaptionText()
            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("Form")
            ' With an icon name, the header gets an img tag for that name plus .gif in the images
            ' folder one level up. Without one, the image is cleared.
            If Proxy.GetLayout.GetObjectIcon(oLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(oLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' A missing or unreadable parameter, such as "yes", ends as False through the Catch,
            ' while "True" or "1" give True. The Finally stores the result either way, so view
            ' state always holds a Boolean.
            Try
                bReturnToList = CBool(Request.Params("ReturnToList"))
            Catch
                bReturnToList = False
            Finally
                ViewState("__ReturnToList") = bReturnToList
            End Try

            Try
                bInsert = CBool(Request.Params("__Insert"))
            Catch
                bInsert = False
            Finally
                ViewState("__Insert") = bInsert
            End Try

            ' An insert stores no key, and RefreshData builds a new object instead of filtering.
            If Not bInsert Then
                ' The key stays the request's string here. SaveData converts it with CInt, and a
                ' value that is not a number throws there.
                ViewState("EmployeeID") = Request.Params("EmployeeID")
            End If
            DoRefreshPage()
        Else
            ' On a postback the insert flag comes only from view state, which SaveData clears once
            ' a new record is saved.
            bInsert = CBool(ViewState("__Insert"))
        End If

        ' A new record has nothing to print yet.
        If bInsert Then
            ' Item(2) is chosen by position, not by name like the captions above. It therefore
            ' hides the intended button only while the markup keeps the toolbar buttons in the
            ' same order.
            MyToolbar.Buttons.Item(2).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The nLevel argument is not passed on, and the base always gets level 1. A new Filters set
    ''' replaces any earlier one, so only records whose EmployeeID equals the stored key are
    ''' fetched.
    ''' </summary>
    Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        If Not CBool(ViewState("__Insert")) Then
            Filters = New CXFilters
            Dim oRangeFilter As CXRangeFilter
            oRangeFilter = New CXRangeFilter
            oRangeFilter.ColumnName = "EmployeeID"
            oRangeFilter.Operator = ConditionOperator.Equal
            oRangeFilter.Value1 = ViewState("EmployeeID")
            Filters.Add(oRangeFilter)
            MyBase.RefreshData(1)
        Else
            DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.Employees))
        End If
    End Sub

    Protected Overrides Sub DoDataBind()
        ' Only the first item of DataSource is shown, so the list must hold at least one.
        ' ReportsTo is matched to a drop-down item by its string value, so that item has to exist.
        Dim oEmployees As NorthWindCX.BusinessObject.Employees = DirectCast(DirectCast(DataSource, IList)(0), NorthWindCX.BusinessObject.Employees)
        With oEmployees
            Employees___EmployeeIDX.Text = CStr(.EmployeeID)
            Employees___LastNameX.Text = .LastName
            Employees___FirstNameX.Text = .FirstName
            Employees___TitleX.Text = .Title
            Employees___TitleOfCourtesyX.Text = .TitleOfCourtesy
            Employees___AddressX.Text = .Address
            Employees___CityX.Text = .City
            Employees___RegionX.Text = .Region
            Employees___PostalCodeX.Text = .PostalCode
            Employees___CountryX.Text = .Country
            Employees___HomePhoneX.Text = .HomePhone
            Employees___ExtensionX.Text = .Extension
            Employees___PhotoX.Text = .Photo
            Employees___BirthDateX.SelectedDate = .BirthDate
            Employees___HireDateX.SelectedDate = .HireDate
            Employees___NotesX.Text = .Notes
            Employees___ReportsToX.SelectedValue = CStr(.ReportsTo)
        End With
    End Sub

    Private Sub SaveData()
        Dim oEmployees As NorthWindCX.BusinessObject.Employees
        If CBool(ViewState("__Insert")) Then
            oEmployees = NorthWindCX.BusinessObject.Employees.NewEmployees()
        Else
            oEmployees = NorthWindCX.BusinessObject.Employees.Load(CInt(ViewState("EmployeeID")), 0)
        End If

        With oEmployees
            .LastName = Employees___LastNameX.Text
            .FirstName = Employees___FirstNameX.Text
            .Title = Employees___TitleX.Text
            .TitleOfCourtesy = Employees___TitleOfCourtesyX.Text
            .Address = Employees___AddressX.Text
            .City = Employees___CityX.Text
            .Region = Employees___RegionX.Text
            .PostalCode = Employees___PostalCodeX.Text
            .Country = Employees___CountryX.Text
            .HomePhone = Employees___HomePhoneX.Text
            .Extension = Employees___ExtensionX.Text
            .Photo = Employees___PhotoX.Text
            .BirthDate = Employees___BirthDateX.SelectedDate
            .HireDate = Employees___HireDateX.SelectedDate
            .Notes = Employees___NotesX.Text
            ' CInt throws on an empty or non-numeric selection. That happens before Save, so
            ' nothing is written.
            .ReportsTo = CInt(Employees___ReportsToX.SelectedValue)
            .Save()
            ' After the first save of a new record, the page switches to editing it. Clearing the
            ' flag and storing the new EmployeeID as the key makes the reload below and any later
            ' Save work on that record instead of creating another.
            If CBool(ViewState("__Insert")) Then
                ViewState("__Insert") = False
                ViewState("EmployeeID") = CStr(.EmployeeID)
            End If
        End With
        MyBase.RefreshAssociatedLookups(ObjectType.Name)
        ' The return address is found in two steps: view state gives this page's URL, and Session
        ' maps that URL to the address stored on the first visit.
        If DirectCast(ViewState("__ReturnToList"), Boolean) Then
            Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
        Else
            DoRefreshPage()
        End If
    End Sub

    Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As VelreLor.ASPNet.WebControls.CXToolbarEventArgs) Handles MyToolbar.ButtonClick
        Select Case e.ButtonID
            Case "Save"
                SaveData()
            Case "Undo"
                ' Undo writes nothing. It either leaves for the return address or reloads through
                ' DoRefreshPage from the stored key.
                If DirectCast(ViewState("__ReturnToList"), Boolean) Then
                    Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
                Else
                    DoRefreshPage()
                End If
            Case "Back"
                Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
            Case "Print"
                ' RefreshData(0) sets DataSource again from the stored key before
                ' ARHelper.PdfPrint is given this page and the template name.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptEmployees.rpx")
        End Select
    End Sub

End Class

''' <summary>
''' The class the page's markup names; all of its behaviour is in EmployeesFormBase__.
''' </summary>
Public Class EmployeesForm
    Inherits EmployeesFormBase__
End Class
