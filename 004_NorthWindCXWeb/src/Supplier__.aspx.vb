Imports VelreLor.ASPNet.WebForm
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject.Interfaces
Imports System.Web.UI.WebControls
Imports VelreLor.ASPNet

''' <summary>
''' Edit form for a single Supplier, built on CXWebDataForm. RefreshData loads the object or a blank
''' one, DoDataBind copies it into the text boxes, and SaveData copies the text boxes back. Insert
''' mode, the key and the return address are kept in ViewState between postbacks.
''' </summary>
Public Class SupplierFormBase__
    Inherits CXWebDataForm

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
   	''' Names the Supplier type. Page_Load also uses its name to find the layout entry, and SaveData
   	''' uses it to pick which lookups to refresh.
   	''' </summary>
   	Public Overrides ReadOnly Property ObjectType() As System.Type
		Get
			Return GetType(NorthWindCX.BusinessObject.Supplier)
		End Get
	End Property

	Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Put user code to initialize the page here
        Dim Insert As Boolean

        ' The query string is read only on the first request. After that, the values stored in
        ' ViewState drive every postback.
        If Not Page.IsPostBack Then
            ' Setting toolbar buttons captions
            MyToolbar.Buttons("Save").Text = GetGlobalResourceString("Save")
            MyToolbar.Buttons("Undo").Text = GetGlobalResourceString("Undo")
            MyToolbar.Buttons("Print").Text = GetGlobalResourceString("Print")
            MyToolbar.Buttons("Back").Text = GetGlobalResourceString("BackToList")
            ' Stores this page's own URL. Save, Undo and Back use it as the Session key to find
            ' the return address.
            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri
            ' In Session we maintain a link between the absolte path (where for example the POJA Url is pointing) and the references: main form, etc
            Dim MyUrlRefAbsolutUri As Object = Session(Request.Url.AbsoluteUri)
            ' The return address is stored only once per page URL, so a later visit with the same
            ' URL keeps the first referrer. With no referrer, the supplier list page is used.
            If MyUrlRefAbsolutUri Is Nothing Then
                ' Get Cahed References
                Dim MyAbsoluteUri As String = String.Empty
                If Not Request.UrlReferrer Is Nothing Then
                    MyAbsoluteUri = Request.UrlReferrer.AbsoluteUri
                End If
                If MyAbsoluteUri = String.Empty Then
                    MyAbsoluteUri = ResolveUrl("Supplier.aspx")
                End If
                Session(Request.Url.AbsoluteUri) = MyAbsoluteUri
            End If

            Dim MyProxy As IApplicationManager = Proxy
            Dim MyObjectLay As CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = MyObjectLay.CaptionText
            Header.Caption = PageTitle.Text + GetGlobalResourceString("Form")

            ' An icon name of X gives the tag <img src="../images/X.gif" />. An empty name leaves
            ' the header without an image.
            If Proxy.GetLayout.GetObjectIcon(MyObjectLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" + Proxy.GetLayout.GetObjectIcon(MyObjectLay) + ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' The goal of using the ReturnToList page level property is:
            ' If the object is opened by directly clicking on the Menu and not by clicking on an item from the list, we won't have parameters
			Dim ReturnToList As Boolean
			' A missing parameter converts to False. A value such as "true" converts to True,
			' while "yes" throws, is caught and gives False. Either way the result reaches
			' ViewState through Finally.
			Try
				ReturnToList = CType(Request.Params("ReturnToList"), Boolean)
			Catch
				ReturnToList = False
			Finally
				ViewState("__ReturnToList") = ReturnToList
			End Try

			Try
				Insert = CType(Request.Params("__Insert"), Boolean)
			Catch
				Insert = False
			Finally
				ViewState("__Insert") = Insert
			End Try

			' In insert mode no key is kept, which is how RefreshData knows to create a blank
			' object.
			If Not Insert Then
				ViewState("SupplierID") = Request.Params("SupplierID")
			End If

            Me.DoRefreshPage()
        Else
			Insert = CType(ViewState("__Insert"), Boolean)
        End If

		' Runs on every request, postbacks included. It hides the toolbar button at position 2
		' whenever the form is inserting.
		If Insert Then
			MyToolbar.Buttons(2).Visible = False
		End If

    End Sub


	' Loads the business object
	Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)
		' Edit mode builds a single filter, SupplierID equal to the stored key, and lets the base
		' form load the matching rows.
		If Not CType(ViewState("__Insert"), Boolean) Then
			Filters = New CXFilters
			Dim oFilter As New CXRangeFilter
			oFilter.ColumnName = "SupplierID"
			oFilter.Operator = ConditionOperator.Equal
			oFilter.Value1 = ViewState("SupplierID")
			Filters.Add(oFilter)
			MyBase.RefreshData(1)
		Else
			' Insert mode supplies one fresh Supplier, so DoDataBind still finds an item at index
			' 0.
			DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.Supplier))
		End If
    End Sub


    Protected Overrides Sub DoDataBind()
        ' Requires DataSource to be a list with at least one item. An empty result would fail
        ' here.
        Dim MySupplier As NorthWindCX.BusinessObject.Supplier = CType(CType(DataSource,IList)(0), NorthWindCX.BusinessObject.Supplier)
		  
  
		Supplier___AddressX.Text = MySupplier.Address
		Supplier___CityX.Text = MySupplier.City
		Supplier___CompanyNameX.Text = MySupplier.CompanyName
		Supplier___ContactNameX.Text = MySupplier.ContactName
		Supplier___ContactTitleX.Text = MySupplier.ContactTitle
		Supplier___CountryX.Text = MySupplier.Country
		Supplier___FaxX.Text = MySupplier.Fax
		Supplier___HomePageX.Text = MySupplier.HomePage
		Supplier___PhoneX.Text = MySupplier.Phone
		Supplier___PostalCodeX.Text = MySupplier.PostalCode
		Supplier___RegionX.Text = MySupplier.Region
		' The ID is only displayed. SaveData takes the key from ViewState, never from this box.
		Supplier___SupplierIDX.Text = MySupplier.SupplierID.ToString
  
    End Sub

    Protected Overrides Sub DoFormatPage()
        ' Number of Paramaters is zero, the Web Form Was load from another page but without chaining all the POJA pararameters
        ' POJA Value lost, we can't find the object
        If Me.Request.QueryString.Count = 0 AndAlso Me.Request.Form.Count = 0 Then
            ' While opening a page direct url link; the system redirect automaticlay to start page
            Me.Server.Transfer("Supplier.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Starts from a new Supplier or reloads the stored one by key, then overwrites its fields with
    ''' the text boxes, saves it and refreshes dependent lookups. Afterwards it either returns to
    ''' the list or reloads this page.
    ''' </summary>
    Private Sub SaveData()
        Dim bInsert As Boolean = CType(ViewState("__Insert"), Boolean)
        Dim MyLine As NorthWindCX.BusinessObject.Supplier
        If bInsert Then
			MyLine = NorthWindCX.BusinessObject.SupplierBase_.NewSupplier
        Else
			' The key kept in ViewState arrives as text from the query string, so "7" converts to
			' 7 here.
			MyLine = NorthWindCX.BusinessObject.SupplierBase_.Load(CType(ViewState("SupplierID"), Integer), 0)
		End If

		MyLine.Address = Supplier___AddressX.Text
		MyLine.City = Supplier___CityX.Text
		MyLine.CompanyName = Supplier___CompanyNameX.Text
		MyLine.ContactName = Supplier___ContactNameX.Text
		MyLine.ContactTitle = Supplier___ContactTitleX.Text
		MyLine.Country = Supplier___CountryX.Text
		MyLine.Fax = Supplier___FaxX.Text
		MyLine.HomePage = Supplier___HomePageX.Text
		MyLine.Phone = Supplier___PhoneX.Text
		MyLine.PostalCode = Supplier___PostalCodeX.Text
		MyLine.Region = Supplier___RegionX.Text
  
        MyLine.Save()

        If bInsert Then
            ViewState("__Insert") = False
            ViewState("SupplierID") = MyLine.SupplierID.ToString
        End If

        Me.RefreshAssociatedLookups(ObjectType.Name)

		' Opened from the list: go back to the address stored in Session under this page's URL.
		' Otherwise the page reloads to show the saved values.
		If DirectCast(ViewState("__ReturnToList"), Boolean) Then
			Response.Redirect(Session(ViewState("MyAbsoluteUri")))
		Else
			DoRefreshPage()
		End If
    End Sub

	''' <summary>
	''' Undo throws away edits by leaving or by reloading from the store, while Back always leaves.
	''' </summary>
	Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As VelreLor.ASPNet.WebControls.CXToolbarEventArgs) Handles MyToolbar.ButtonClick
		Select Case e.ButtonID
			Case "Save"
				SaveData()
			Case "Undo"
				If DirectCast(ViewState("__ReturnToList"), Boolean) Then
					Response.Redirect(Session(ViewState("MyAbsoluteUri")))
				Else
					DoRefreshPage()
				End If
			Case "Back"
				Response.Redirect(Session(ViewState("MyAbsoluteUri")))
			Case "Print"
				' Reloads DataSource from the current key, or with a blank object when inserting,
				' before the report is rendered as PDF.
				RefreshData(0)
				ARHelper.PdfPrint(Me, "rptSupplier.rpx")
		End Select
    End Sub

End Class
