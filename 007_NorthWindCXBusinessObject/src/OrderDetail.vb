Imports System.Data.SqlClient

Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Filters

Imports CSLA.Core

''' <summary>
''' Represents one order line keyed by ProductID and OrderID, reading its rows from Order
''' Details joined to Products so that each line arrives with its product name. Setters share
''' one pattern: permission check, skip when the value is unchanged, store, rerun that
''' property's rules, mark dirty. Setting ProductID also resolves ProductName, first from the
''' view returned by GetProductIDLookupList and, failing that, by querying Products directly,
''' and records whether the ID is valid. The serial-number and colour child collections are
''' created empty with the object and filled on demand by LoadOrderDetailSNs and
''' LoadOrderDetailColors, each loading once unless reset. Subtotal is computed from UnitPrice,
''' Discount and Quantity rather than stored.
''' </summary>
<Serializable(), VelreLor.BusinessObject.CustomAttribute.CXDBTableAttribute(TableName:="[Order Details]", SelectFromClause:="[Order Details]  INNER JOIN Products AS Products_ProductID " & _
			 " ON [Order Details].ProductID = Products_ProductID.ProductID")> _
 Public MustInherit Class OrderDetailBase_
	Inherits BusinessBaseDerived

#Region " Class fields"
	' Variable to track the last Discount used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="Discount")> _
	Protected msngDiscount As Single

	' Variable to track the last OrderID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="OrderID")> _
	Protected mlngOrderID As Int32

	' Variable to track the last ProductID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="ProductID")> _
	Protected mlngProductID As Int32

	' Variable to track the last ProductName used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="ProductName")> _
	Protected mstrProductName As String = ""

	' Variable to track the last Quantity used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="Quantity")> _
	Protected mintQuantity As Int16

	' Variable to track the last UnitPrice used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="UnitPrice")> _
	Protected mcurUnitPrice As Decimal
	' Variable to track the last ProductID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="ProductIDOLD___")> _
	Protected mlngProductIDOLD___ As Int32

	' Variable to track the last OrderID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="OrderIDOLD___")> _
	Protected mlngOrderIDOLD___ As Int32

	' Var for collection of children
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="OrderDetailSNs")> _
	Protected mcolOrderDetailSNs As OrderDetailSNs = OrderDetailSNsBase_.NewOrderDetailSNs()

	' Variable to track whether the children has been loaded
	Protected mblnOrderDetailSNsIsLoaded As Boolean

	' Var for collection of children
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="OrderDetailColors")> _
	Protected mcolOrderDetailColors As OrderDetailColors = OrderDetailColorsBase_.NewOrderDetailColors()

	' Variable to track whether the children has been loaded
	Protected mblnOrderDetailColorsIsLoaded As Boolean

#End Region ' Class fields

#Region " Constructors/destructors/initialization "
	''' <summary>
	''' Field initializers have already run when this body executes, so both child collections
	''' exist and SetParentPointerForChildren can link them to this line.
	''' </summary>
	Protected Sub New()
		SetParentPointerForChildren()
	End Sub
#End Region ' Constructors/destructors/initialization

#Region " Properties "
	''' <summary>
	''' Gets or sets the OrderID 
	''' DB integer data
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Property OrderIDOLD___() As Int32
		Get
			' The OLD___ key copies use unchecked accessors and have no CXDBField attribute;
			' they are reached through their CXPropertyVar mapping and from subclasses.
			Return mlngOrderIDOLD___
		End Get
		Set(ByVal Value As Int32)    'Security placed on Public Property
			mlngOrderIDOLD___ = Value
		End Set
	End Property

	''' <summary>
	''' Gets or sets the ProductID 
	''' DB integer data
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Property ProductIDOLD___() As Int32
		Get
			Return mlngProductIDOLD___
		End Get
		Set(ByVal Value As Int32)    'Security placed on Public Property
			mlngProductIDOLD___ = Value
		End Set
	End Property

	''' <summary>
	''' Gets or sets the Discount single
	''' DB single precision data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetail_Discount"), _
   CXDBField(DBFieldName:="Discount", DataType:=VelreLor.BusinessObject.DataType.Single, Size:=4), _
   NullValue(0)> _
	Public Overridable Property Discount() As Single
		Get
			' A denied read falls through and returns 0.
			If IsReadOK("Discount") Then
				Return msngDiscount
			End If
		End Get
		Set(ByVal Value As Single)	   'Security applied on Public Property
			' Discount is stored as entered and this class adds no range rule; Subtotal
			' multiplies by 1 - Discount, so 0.15 gives a multiplier of 0.85.
			If IsWriteOK("Discount") _
					AndAlso ((Not Object.Equals(msngDiscount, Value))) Then

				msngDiscount = Value
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("Discount")
				End If
				MarkDirty("Discount")
			End If
		End Set
	End Property
	''' <summary>
	''' Gets or sets the OrderID integer
	''' DB integer data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetail_OrderID"), _
CXDBField(DBFieldName:="OrderID", DataType:=VelreLor.BusinessObject.DataType.LongInteger, Size:=4, Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.IsParentLink), _
NullValue(0)> _
Public Overridable Property OrderID() As Int32
		Get
			If IsReadOK("OrderID") Then
				Return mlngOrderID
			End If
		End Get
		Set(ByVal Value As Int32)	   'Security applied on Public Property
			' OrderID links the line to its order and is one half of the key used by Fetch and
			' Delete; no lookup runs on it.
			If IsWriteOK("OrderID") _
				AndAlso ((Not Object.Equals(mlngOrderID, Value))) Then

				mlngOrderID = Value
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("OrderID")
				End If
				MarkDirty("OrderID")
			End If
		End Set
	End Property
	''' <summary>
	''' Gets or sets the ProductID integer
	''' DB integer data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetail_ProductID"), _
	 CXDBField(DBFieldName:="ProductID", DataType:=VelreLor.BusinessObject.DataType.LongInteger, Size:=4, Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.IsParentLink), _
	 NullValue(0)> _
	 Public Overridable Property ProductID() As Int32
		Get
			If IsReadOK("ProductID") Then
				Return mlngProductID
			End If
		End Get
		Set(ByVal Value As Int32)	   'Security applied on Public Property
			' Unlike the other setters, this one also refreshes ProductName, so the name
			' follows each ID assigned through this property.
			If IsWriteOK("ProductID") _
					AndAlso ((Not Object.Equals(mlngProductID, Value))) Then

				' The ID is stored before it is validated; an unknown ID is kept and only
				' flagged invalid.
				mlngProductID = Value
				Dim blnLookupFound As Boolean
				' First attempt: find the ID in the lookup view, which is only consulted when
				' a LookupObject is set.
				If Not LookupObject Is Nothing Then
					Dim DV As DataView
					Dim i As Integer
					DV = GetProductIDLookupList(CXLookupCallTypeConstants.PropertySet)
					If Not DV Is Nothing Then
						' Sorting on the first column lets Find search by ID, so that column
						' must hold ProductID; the matched row must also have a ProductName
						' column, and a DBNull name becomes an empty string.
						DV.Sort = DV.Table.Columns(0).ColumnName
						' With ProductID 11 present in the view, Find returns its row index,
						' the name is copied and the invalid flag cleared; an ID of 999 that
						' is absent returns -1 and falls through to the next step.
						i = DV.Find(mlngProductID)
						If i <> -1 Then
							If Microsoft.VisualBasic.IsDBNull(DV.Item(i)("ProductName")) Then
								mstrProductName = String.Empty
							Else
								mstrProductName = CType(DV.Item(i)("ProductName"), String)
							End If
							blnLookupFound = True
							PropertyHasInvalidLookupValue("ProductID", False)
						End If
						' Clears the sort so the view is not left sorted for other users of
						' the lookup list.
						DV.Sort = String.Empty
						DV = Nothing
					End If
				End If
				' Second attempt, reached only when the view did not resolve the ID or no
				' LookupObject was set.
				If Not blnLookupFound Then
					' With no lookup filter for ProductID, Products is queried directly so an
					' ID missing from the view can still be accepted; with a filter in force
					' the miss is final and the ID is flagged invalid with an empty name.
					If FeedLookupFilter("ProductID") = String.Empty Then
						Dim results As DataSet
						Dim IDFound As Boolean
						results = VelreLor.BusinessObject.DatabaseHelper.SQLToDataSet("SELECT ProductName FROM Products WHERE ProductID=" & mlngProductID, CommandType.Text)
						' Any returned row makes the ID valid; a found row with a null name
						' still leaves ProductName empty.
						IDFound = results.Tables(0).Rows.Count > 0
						PropertyHasInvalidLookupValue("ProductID", Not IDFound)
						If IDFound AndAlso Not Microsoft.VisualBasic.IsDBNull(results.Tables(0).Rows(0)(0)) Then
							mstrProductName = CType(results.Tables(0).Rows(0)(0), String)
						Else
							mstrProductName = String.Empty
						End If
					Else
						mstrProductName = String.Empty
						PropertyHasInvalidLookupValue("ProductID", True)
					End If
				End If
				' Rules run after ProductName is settled, so they see the name that matches
				' the new ID.
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("ProductID")
				End If
				MarkDirty("ProductID")
			End If
		End Set
	End Property
	''' <summary>
	''' Gets the ProductName string
	''' DB Alias data
	''' </summary>
	<VelreLor.BusinessObject.CustomAttribute.CXDBField(DBFieldName:="[Products_ProductID].[ProductName]", FieldAlias:="ProductName", _
		Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.IsLookup)> _
	 Public Overridable ReadOnly Property ProductName() As String
		Get
			' No IsReadOK check here; the value comes from the Products join column aliased
			' ProductName or from the ProductID setter.
			Return mstrProductName
		End Get
	End Property
	''' <summary>
	''' Gets or sets the Quantity short int
	''' DB integer data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetail_Quantity"), _
   CXDBField(DBFieldName:="Quantity", DataType:=VelreLor.BusinessObject.DataType.Integer, Size:=2), _
   NullValue(0)> _
	Public Overridable Property Quantity() As Int16
		Get
			If IsReadOK("Quantity") Then
				Return mintQuantity
			End If
		End Get
		Set(ByVal Value As Int16)	   'Security applied on Public Property
			' Quantity is an Int16, so values above 32767 cannot be assigned; this class adds
			' no rule of its own for it.
			If IsWriteOK("Quantity") _
					AndAlso ((Not Object.Equals(mintQuantity, Value))) Then

				mintQuantity = Value
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("Quantity")
				End If
				MarkDirty("Quantity")
			End If
		End Set
	End Property
	''' <summary>
	''' Gets or sets the UnitPrice currency
	''' DB Currency data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetail_UnitPrice"), _
   CXDBField(DBFieldName:="UnitPrice", DataType:=VelreLor.BusinessObject.DataType.Currency, Size:=8), _
   NullValue(0)> _
	Public Overridable Property UnitPrice() As Decimal
		Get
			If IsReadOK("UnitPrice") Then
				Return mcurUnitPrice
			End If
		End Get
		Set(ByVal Value As Decimal)	   'Security applied on Public Property
			' UnitPrice is a Decimal mapped to a currency column; no rule is added for it
			' here.
			If IsWriteOK("UnitPrice") _
					AndAlso ((Not Object.Equals(mcurUnitPrice, Value))) Then

				mcurUnitPrice = Value
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("UnitPrice")
				End If
				MarkDirty("UnitPrice")
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or calc the Subtotal
	''' DB  data
	''' </summary>
	Public Overridable ReadOnly Property Subtotal() As Object
		Get
			' Computed on every read from the checked getters, so denied reads contribute 0;
			' UnitPrice 20, Discount 0.25 and Quantity 3 give 20 * 0.75 * 3 = 45. Because
			' Discount is a Single, the expression is evaluated as Single and returned boxed
			' as Object.
			Subtotal = UnitPrice * (1 - Discount) * Quantity
		End Get
	End Property


	''' <summary>
	'''  Gets or sets a collection of OrderDetailSN objects.
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetailSNs"), _
		  CXChildType(GetType(OrderDetailSN)), _
		  CXLinkProperty("ProductID", "ProductID"), _
		  CXLinkProperty("OrderID", "OrderID")> _
	Public Overridable Property OrderDetailSNs() As OrderDetailSNs
		Get
			' Returns the collection as it stands; it stays empty until LoadOrderDetailSNs
			' fills it for a saved line.
			Return mcolOrderDetailSNs
		End Get
		Set(ByVal Value As OrderDetailSNs)
			mcolOrderDetailSNs = Value

			' Relinks the children to this line whenever the collection is replaced, including
			' the replacement done by LoadOrderDetailSNs.
			SetParentPointerForChildren()

		End Set
	End Property

	''' <summary>
	''' Loads a collection of OrderDetailSN objects.
	''' </summary> 
	''' <param name="blnReset">Determines whether to reload the collection from the
	''' database, or return the current values.</param>
	Public Overridable Sub LoadOrderDetailSNs(Optional ByVal blnReset As Boolean = False)

		' Not binds tighter than Or, so this reads: the line is saved, and the serials are
		' either not loaded yet or a reset was asked for; a new line never loads, and a loaded
		' one reloads only when blnReset is True.
		If (Not Me.IsNew) AndAlso (Not Me.OrderDetailSNsIsLoaded Or blnReset) Then
			' Assigns a fresh empty collection through the property, dropping the current
			' items and relinking parents before the children are read in.
			Me.OrderDetailSNs = OrderDetailSNsBase_.NewOrderDetailSNs
			' Loads the children named by the collection type at level 0, so no deeper
			' descendants are fetched.
			Me.LoadRelatedChildren(GetType(OrderDetailSNs).Name, 0)
			' Setting the flag makes later calls without blnReset do nothing.
			Me.OrderDetailSNsIsLoaded = True
		End If

	End Sub

	''' <summary>
	''' Sets or indicates whether a collection of OrderDetailSN objects 
	''' has been loaded.
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Property OrderDetailSNsIsLoaded() As Boolean
		Get
			Return mblnOrderDetailSNsIsLoaded
		End Get
		Set(ByVal Value As Boolean)    'Security placed on public property
			mblnOrderDetailSNsIsLoaded = Value
		End Set
	End Property

	''' <summary>
	'''  Gets or sets a collection of OrderDetailColor objects.
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetailColors"), _
		  CXChildType(GetType(OrderDetailColor)), _
		  CXLinkProperty("ProductID", "ProductID"), _
		  CXLinkProperty("OrderID", "OrderID")> _
	Public Overridable Property OrderDetailColors() As OrderDetailColors
		Get
			' Returns the colour collection, empty until LoadOrderDetailColors fills it for a
			' saved line.
			Return mcolOrderDetailColors
		End Get
		Set(ByVal Value As OrderDetailColors)
			mcolOrderDetailColors = Value

			' As with OrderDetailSNs, replacing the collection relinks its items to this line.
			SetParentPointerForChildren()

		End Set
	End Property

	''' <summary>
	''' Loads a collection of OrderDetailColor objects.
	''' </summary> 
	''' <param name="blnReset">Determines whether to reload the collection from the
	''' database, or return the current values.</param>
	Public Overridable Sub LoadOrderDetailColors(Optional ByVal blnReset As Boolean = False)

		' Same load-once logic as LoadOrderDetailSNs: skipped for new lines and repeated only
		' when blnReset is True.
		If (Not Me.IsNew) AndAlso (Not Me.OrderDetailColorsIsLoaded Or blnReset) Then
			Me.OrderDetailColors = OrderDetailColorsBase_.NewOrderDetailColors
			' Loads by the OrderDetailColors type name; the CXLinkProperty attributes on the
			' property name ProductID and OrderID as the linking properties.
			Me.LoadRelatedChildren(GetType(OrderDetailColors).Name, 0)
			Me.OrderDetailColorsIsLoaded = True
		End If

	End Sub

	''' <summary>
	''' Sets or indicates whether a collection of OrderDetailColor objects 
	''' has been loaded.
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Property OrderDetailColorsIsLoaded() As Boolean
		Get
			Return mblnOrderDetailColorsIsLoaded
		End Get
		Set(ByVal Value As Boolean)    'Security placed on public property
			mblnOrderDetailColorsIsLoaded = Value
		End Set
	End Property

	Public Overrides ReadOnly Property BusinessCollectionType() As System.Type
		Get
			' Lists of this object are OrderDetails collections.
			Return GetType(OrderDetails)
		End Get
	End Property

	''' <summary>
	''' Clones an object from the database, based on given criteria.
	''' </summary>
	Public Shared Shadows Function Fetch(ByVal vProductID As Int32, ByVal vOrderID As Int32, Optional ByVal nLevel As Integer = 0) As OrderDetail
		' Sends a Criteria with the level and the ProductID and OrderID pairs to the data
		' portal.
		Return CSLA.DataPortal.Fetch(New Criteria(GetType(OrderDetail), nLevel, "ProductID", vProductID, "OrderID", vOrderID))

	End Function

	''' <summary>
	''' Loads an object from the database, based on given criteria.
	''' </summary>

	Public Shared Shadows Function Load(ByVal vProductID As Int32, ByVal vOrderID As Int32, Optional ByVal nLevel As Integer = 0) As OrderDetail
		' Identical to Fetch: same Criteria, same DataPortal.Fetch call.
		Return CSLA.DataPortal.Fetch(New Criteria(GetType(OrderDetail), nLevel, "ProductID", vProductID, "OrderID", vOrderID))

	End Function

	''' <summary>
	''' Loads a collection of items from the database, based on a Filter.
	''' </summary>
	Public Shared Shadows Function LoadList(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As OrderDetails
		' Delegates filtered list loading to the collection base class.
		Return OrderDetailsBase_.Fetch(_Filters, nLevel)
	End Function
	''' <summary>
	''' Loads a collection of items from the database, based on filtering, nested in the obj.
	''' </summary>
	Public Shared Shadows Function LoadListFromObj(ByVal obj As OrderDetail, Optional ByVal nLevel As Integer = 0) As OrderDetails
		' Delegates to the collection's Fetch overload that takes an OrderDetail as its filter
		' source.
		Return OrderDetailsBase_.Fetch(obj, nLevel)
	End Function

	''' <summary>
	''' Deletes an instance of the object from the database.
	''' </summary>
	''' <param name="vProductID">The Identity of the object to delete.</param>
	''' <param name="vOrderID">The Identity of the object to delete.</param>
	''' <param name="nLevel">By passing this along, the level of descendent child objects that also gets fetched is determined. Zero indicates no descendents are to be fetched.</param>
	Public Shared Shadows Sub Delete(ByVal vProductID As Int32, ByVal vOrderID As Int32, Optional ByVal nLevel As Integer = 0)
		' Deletes by the two key values directly, so nothing is loaded first; nLevel travels
		' in the Criteria.
		CSLA.DataPortal.Delete(New Criteria(GetType(OrderDetail), nLevel, "ProductID", vProductID, "OrderID", vOrderID))
	End Sub

	''' <summary>
	''' Clones a new object of OrderDetail
	''' </summary>
	''' <remarks>This method provides a way of creating a new OrderDetail without
	''' using the NEW operator.
	'''	</remarks>
	Public Shared Shadows Function NewOrderDetail() As OrderDetail
		' Creates through the data portal with a level-0 Criteria carrying no key values.
		Return CType(CSLA.DataPortal.Create(New Criteria(GetType(OrderDetail), 0)), OrderDetail)
	End Function

	''' <summary>
	''' Loads a collection of items from the database, based on a WhereSQL.
	''' </summary>
	''' <remarks>Specify the WhereSQL to select subset from the table. 
	''' You need to specify the entire WHERE clause, e.g. 
	'''   strWhereClause = "Where UnitPrice between 50 and 100 and ProductName like '%cola%'"
	''' </remarks>

	Public Shared Shadows Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As OrderDetails
		' The clause is passed on unchanged and must be a complete WHERE clause.
		Return OrderDetailsBase_.Fetch(strWhereClause, nLevel)
	End Function

#End Region ' Factory methods

#Region " Business rules and validation rules "
	Protected Overrides Sub AddBusinessRules()
		' Only the base rules are registered for this class.
		MyBase.AddBusinessRules()

		With BrokenRules
			.SetTargetObject(Me)


			' force business objects to run business rules, in case this was not done previously
			If Not mblnIgnoreCheckRules Then
				' Evaluates all registered rules once unless mblnIgnoreCheckRules is set.
				.CheckRules()
			End If
		End With
	End Sub

#End Region ' Business rules and validation rules

#Region " Data Access Portal "
	Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
		Get
			' Returns the resource manager held by mGlobal.
			Return mGlobal.gResourceManager
		End Get
	End Property

#End Region ' Data Access Portal

#Region " Framework methods"
	Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As VelreLor.BusinessObject.BusinessPropertyBaseDescriptor
		' Supplies a BusinessPropertyDescriptor wrapping each property descriptor the
		' framework asks for.
		Return New BusinessPropertyDescriptor(oProp)
	End Function
#End Region ' Framework methods	

#Region " LookupList routines "

	Public Overridable Function GetProductIDLookupList _
		 (Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.NotSet) As DataView

		Dim objLookup As LookupBase
		' Falls back to a new Lookup when no LookupObject is set, although the ProductID
		' setter only consults this list when a LookupObject exists.
		If LookupObject Is Nothing Then
			objLookup = New Lookup
		Else
			objLookup = LookupObject
		End If

           ' Requests the GetProductList list for ProductID; the setter relies on its first
           ' column holding the ID and on a ProductName column.
           Return GetPropertyLookupList(objLookup, "GetProductList", "ProductID", callType)

	End Function

#End Region	 'Lookup list routines

End Class

''' <summary>
''' Concrete type returned by the factory methods; it adds nothing to OrderDetailBase_.
''' </summary>
<Serializable()> _
  Public Class OrderDetail
	Inherits OrderDetailBase_

	''' <summary>
	''' Protected so that instances come from the shared factories and the data portal rather
	''' than from New.
	''' </summary>
	Protected Sub New()
		' prevent direct creation
	End Sub

End Class
