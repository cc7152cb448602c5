Imports System.Web.UI.WebControls

Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.ASPNet.WebControls

''' <summary>
''' Drives one Customer record through a page lifecycle that keeps its state in ViewState (__Insert,
''' __ReturnToList, CustomerID, MyAbsoluteUri) and stores the return URL in Session, keyed by this
''' page's full URL. First requests read these from the query string, and postbacks read them back
''' from ViewState.
''' </summary>
Public Class CustomerFormBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm

#Region " Controls Declaration "


    ''' <summary>
    ''' Each text box maps to exactly one Customer property, in both DoDataBind and SaveData, so a
    ''' new field needs a line in both places.
    ''' </summary>
    Protected WithEvents Customer___AddressX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___CityX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___CompanyNameX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___ContactNameX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___ContactTitleX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___CountryX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___CustomerIDX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___FaxX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___PhoneX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___PostalCodeX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___RegionX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___Phone2X As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___Fax2X As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___CellPhoneX As System.Web.UI.WebControls.TextBox

    Protected WithEvents Customer___CellPhone2X As System.Web.UI.WebControls.TextBox

    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal

    Protected Header As SiteHeader

    ''' <summary>
    ''' Buttons are looked up by ID ("Save", "Undo", "Print", "Back") in Page_Load and the click
    ''' handler, and once by position in Page_Load.
    ''' </summary>
    Protected WithEvents MyToolbar As VelreLor.ASPNet.WebControls.CXToolbar


#End Region

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' The type's Name, "Customer", is the key for the layout entry in Page_Load and for
    ''' RefreshAssociatedLookups after a save.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Customer)
        End Get
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ReturnToList As Boolean
        Dim Insert As Boolean

        'Put user code to initialize the page here
        If Not Page.IsPostBack Then
            'Load Toolbar's Button Texts
            MyToolbar.Buttons("Save").Text = CXWebFormBase.GetGlobalResourceString("Save")
            MyToolbar.Buttons("Undo").Text = CXWebFormBase.GetGlobalResourceString("Undo")
            MyToolbar.Buttons("Print").Text = CXWebFormBase.GetGlobalResourceString("Print")
            MyToolbar.Buttons("Back").Text = CXWebFormBase.GetGlobalResourceString("BackToList")

            ' Saves the page's own URL so Save, Undo and Back can find this page's return target
            ' in Session on later postbacks.
            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri
            Dim InvokedFrom As Object
            InvokedFrom = Session(Request.Url.AbsoluteUri)
            ' The return target is recorded only on the first visit to this exact URL, query
            ' string included, so each CustomerID gets its own entry and later visits reuse it.
            If InvokedFrom Is Nothing Then
                Dim strURLToReturn As String = String.Empty
                If Not Request.UrlReferrer Is Nothing Then
                    strURLToReturn = Request.UrlReferrer.AbsoluteUri
                End If
                ' With no referrer, for example a URL typed by hand, the return target falls back
                ' to the customer list.
                If strURLToReturn = String.Empty Then
                    strURLToReturn = ResolveUrl("Customer.aspx")
                End If
                Session(Request.Url.AbsoluteUri) = strURLToReturn
            End If

            'Inicializamos el Layout
            Dim AppMgr As VelreLor.UserInterface.Layout.IApplicationManager = Proxy
            ' The layout entry's caption becomes the page title, and the header shows that caption
            ' followed by the "Form" resource text.
            Dim Entity As VelreLor.UserInterface.Layout.CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)

            PageTitle.Text = Entity.CaptionText
            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("Form")

            ' ImageURL gets a full img tag rather than a bare URL. An empty icon name leaves the
            ' header without an image.
            If Proxy.GetLayout.GetObjectIcon(Entity) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(Entity) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' The query text converts implicitly to Boolean, so "True" or "1" gives True. Text
            ' that won't convert falls into the Catch as False, and Finally stores either result
            ' for postbacks.
            Try
                ReturnToList = Request.Params("ReturnToList")
            Catch
                ReturnToList = False
            Finally
                ViewState("__ReturnToList") = ReturnToList
            End Try
            Try
                Insert = Request.Params("__Insert")
            Catch
                Insert = False
            Finally
                ViewState("__Insert") = Insert
            End Try
            ' In edit mode the query CustomerID is kept for the RefreshData filter and the reload
            ' in SaveData. Insert mode never stores one.
            If Not Insert Then
                ViewState("CustomerID") = Request.Params("CustomerID")
            End If

            ' The refresh runs only on the first request. On postback the text boxes keep the
            ' posted values, which SaveData reads.
            Call DoRefreshPage()
        Else
            Insert = CBool(ViewState("__Insert"))
        End If

        ' This runs on first load and on every postback. The button is chosen by position, so
        ' reordering the toolbar changes which one is hidden for new records.
        If Insert Then
            MyToolbar.Buttons(2).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Edit mode fetches through the base class with a single CustomerID = value filter at level 1.
    ''' Insert mode binds one new, empty Customer instead. nLevel is ignored.
    ''' </summary>
    Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)

        If Not CBool(ViewState("__Insert")) Then
            Filters = New CXFilters
            Dim RangeFilter As New CXRangeFilter
            RangeFilter.ColumnName = "CustomerID"
            RangeFilter.Operator = ConditionOperator.Equal
            RangeFilter.Value1 = ViewState("CustomerID")
            Filters.Add(RangeFilter)

            Call MyBase.RefreshData(1)
        Else
            DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.Customer))
        End If

    End Sub

    Protected Overrides Sub DoDataBind()
        ' This needs DataSource to be an IList with at least one Customer. A CustomerID that
        ' matches no row leaves nothing at index 0.
        Dim Customer As NorthWindCX.BusinessObject.Customer = CType(CType(DataSource, IList)(0), NorthWindCX.BusinessObject.Customer)

        Customer___AddressX.Text = Customer.Address

        Customer___CityX.Text = Customer.City

        Customer___CompanyNameX.Text = Customer.CompanyName

        Customer___ContactNameX.Text = Customer.ContactName

        Customer___ContactTitleX.Text = Customer.ContactTitle

        Customer___CountryX.Text = Customer.Country

        Customer___CustomerIDX.Text = Customer.CustomerID

        Customer___FaxX.Text = Customer.Fax

        Customer___PhoneX.Text = Customer.Phone

        Customer___PostalCodeX.Text = Customer.PostalCode

        Customer___RegionX.Text = Customer.Region

        Customer___Phone2X.Text = Customer.Phone2

        Customer___Fax2X.Text = Customer.Fax2

        Customer___CellPhoneX.Text = Customer.CellPhone

        Customer___CellPhone2X.Text = Customer.CellPhone2

    End Sub

    ''' <summary>
    ''' A request whose query string is empty is transferred server-side to the list, so the
    ''' browser's URL doesn't change.
    ''' </summary>
    Protected Overrides Sub DoFormatPage()
        If Request.QueryString.Count = 0 Then
            Server.Transfer("Customer.aspx")
            Return
        End If
    End Sub

#Region " Operation Methods "

    Private Sub SaveData()
        ' Edit mode reloads the stored record by the CustomerID kept in ViewState, not by the text
        ' box. Every text box, the ID box included, is then copied over it, so a changed ID box
        ' changes the key of the loaded object.
        Dim IsInsert As Boolean = CBool(ViewState("__Insert"))
        Dim Customer As NorthWindCX.BusinessObject.Customer

        If IsInsert Then
            Customer = NorthWindCX.BusinessObject.Customer.NewCustomer()
        Else
            Customer = NorthWindCX.BusinessObject.Customer.Load(CStr(ViewState("CustomerID")), 0)
        End If

        Customer.Address = Customer___AddressX.Text

        Customer.City = Customer___CityX.Text

        Customer.CompanyName = Customer___CompanyNameX.Text

        Customer.ContactName = Customer___ContactNameX.Text

        Customer.ContactTitle = Customer___ContactTitleX.Text

        Customer.Country = Customer___CountryX.Text

        Customer.CustomerID = Customer___CustomerIDX.Text

        Customer.Fax = Customer___FaxX.Text

        Customer.Phone = Customer___PhoneX.Text

        Customer.PostalCode = Customer___PostalCodeX.Text

        Customer.Region = Customer___RegionX.Text

        Customer.Phone2 = Customer___Phone2X.Text

        Customer.Fax2 = Customer___Fax2X.Text

        Customer.CellPhone = Customer___CellPhoneX.Text

        Customer.CellPhone2 = Customer___CellPhone2X.Text

        'Save the object to DB
        Customer.Save()
        ' The page reloads by the saved key, which a changed ID box has changed.
        ViewState("CustomerID") = Customer.CustomerID

        ' Refreshes the cached lookup data tied to Customer so that lists built from it pick up
        ' the saved values.
        Call RefreshAssociatedLookups(ObjectType.Name)

        'User sends the "Save" command
        If DirectCast(ViewState("__ReturnToList"), Boolean) Then
            'Return to list
            Response.Redirect(Session(ViewState("MyAbsoluteUri")))
        Else
            'Stay in same form, so, requery ...
            ViewState("__Insert") = False
            Call DoRefreshPage()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Dispatches on ButtonID. IDs that match no case do nothing.
    ''' </summary>
    Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As CXToolbarEventArgs) Handles MyToolbar.ButtonClick
        Select Case e.ButtonID
            Case "Save"
                'Save the business object to DB
                SaveData()
            Case "Undo"
                ' Undo discards the posted edits. Either it leaves for the list, or it reloads the
                ' stored record over the text boxes.
                If DirectCast(ViewState("__ReturnToList"), Boolean) Then
                    Response.Redirect(Session(ViewState("MyAbsoluteUri")))
                Else
                    DoRefreshPage()
                End If
            Case "Back"
                ' Back leaves without saving, going to the return target recorded in Session.
                Response.Redirect(Session(ViewState("MyAbsoluteUri")))
            ' The report is built from the record as stored, refreshed here, so edits that haven't
            ' been saved don't appear in the PDF.
            Case "Print"
                'Call this method prior to Report Printing, in case of lookup data
                Call RefreshData()
                'merge the data into the report
                Call ARHelper.PdfPrint(Me, "rptCustomer.rpx")
        End Select
    End Sub
End Class

''' <summary>
''' Adds nothing. All behaviour comes from CustomerFormBase__.
''' </summary>
Public Class CustomerForm
    Inherits CustomerFormBase__
End Class
