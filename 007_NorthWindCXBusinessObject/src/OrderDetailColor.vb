Imports System.Data.SqlClient

Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Filters

Imports CSLA.Core

''' <summary>
''' Represents one colour entry of an order line, keyed by LineID, ProductID and OrderID,
''' holding a colour string and a quantity. Each public setter follows the same path: it checks
''' write permission, ignores a value equal to the current one, stores it, reruns that
''' property's rules unless mblnIgnoreCheckRules is set, and marks the property dirty. The Color
''' setter also looks the new value up in the view returned by GetColorLookupList and flags the
''' property invalid when it is not found. Shared factory methods build a Criteria from the key
''' values and pass it to the CSLA data portal, while list loads are handed to
''' OrderDetailColorsBase_.
''' </summary>
<Serializable(), VelreLor.BusinessObject.CustomAttribute.CXDBTableAttribute(TableName:="[Order Detail Color]", SelectFromClause:="[Order Detail Color] ")> _
 Public MustInherit Class OrderDetailColorBase_
	Inherits BusinessBaseDerived

#Region " Class fields"
	' Variable to track the last Color used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="Color")> _
	Protected mstrColor As String = ""
	' Variable to track the last OrderID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="OrderID")> _
	Protected mlngOrderID As Int32

	' Variable to track the last ProductID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="ProductID")> _
	Protected mlngProductID As Int32

	' Variable to track the last Qty used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="Qty")> _
	Protected mlngQty As Int32

	' Variable to track the last LineID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="LineID")> _
	Protected mlngLineID As Int32
	' Variable to track the last LineID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="LineIDOLD___")> _
	Protected mlngLineIDOLD___ As Int32

	' Variable to track the last ProductID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="ProductIDOLD___")> _
	Protected mlngProductIDOLD___ As Int32

	' Variable to track the last OrderID used before updating
	<VelreLor.BusinessObject.CustomAttribute.CXPropertyVar(PropertyName:="OrderIDOLD___")> _
	Protected mlngOrderIDOLD___ As Int32


#End Region ' Class fields

#Region " Constructors/destructors/initialization "
	''' <summary>
	''' Runs SetParentPointerForChildren at construction, so any child collections are linked to
	''' this instance before a caller can touch them.
	''' </summary>
	Protected Sub New()
		SetParentPointerForChildren()
	End Sub
#End Region ' Constructors/destructors/initialization

#Region " Properties "
	''' <summary>
	''' Gets or sets the LineID 
	''' DB integer data
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Property LineIDOLD___() As Int32
		Get
			' Neither accessor checks IsReadOK or IsWriteOK, so this key copy can be read and
			' written by the class and its subclasses whatever permissions apply to the public
			' LineID.
			Return mlngLineIDOLD___
		End Get
		Set(ByVal Value As Int32)    'Security placed on Public Property
			mlngLineIDOLD___ = Value
		End Set
	End Property

	''' <summary>
	''' Gets or sets the ProductID 
	''' DB integer data
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Property ProductIDOLD___() As Int32
		Get
			' Like LineIDOLD___, an unchecked accessor pair; it has no CXDBField attribute and
			' is mapped only through the CXPropertyVar attribute on its field.
			Return mlngProductIDOLD___
		End Get
		Set(ByVal Value As Int32)    'Security placed on Public Property
			mlngProductIDOLD___ = Value
		End Set
	End Property

	''' <summary>
	''' Gets or sets the OrderID 
	''' DB integer data
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Property OrderIDOLD___() As Int32
		Get
			' Same unchecked pattern as the other OLD___ key copies.
			Return mlngOrderIDOLD___
		End Get
		Set(ByVal Value As Int32)    'Security placed on Public Property
			mlngOrderIDOLD___ = Value
		End Set
	End Property

	''' <summary>
	''' Gets or sets the Color string
	''' DB long varchar data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetailColor_Color"), _
   CXDBField(DBFieldName:="Color", DataType:=VelreLor.BusinessObject.DataType.Text, Size:=50), _
   NullValue("")> _
	 Public Overridable Property [Color]() As String
		Get
			' When reading is not permitted the getter falls through without a Return, so the
			' caller gets Nothing rather than an exception.
			If IsReadOK("Color") Then
				Return mstrColor
			End If
		End Get
		Set(ByVal Value As String)	   'Security applied on Public Property
			' The Object.Equals test makes reassigning the same colour a no-op: no lookup,
			' rule check or dirty mark happens.
			If IsWriteOK("Color") _
					AndAlso ((Not Object.Equals(mstrColor, Value))) Then

				' The value is stored before it is validated, so an unknown colour is still
				' kept; it is only flagged through PropertyHasInvalidLookupValue.
				mstrColor = Value
				Dim blnLookupFound As Boolean
				' GetColorLookupList falls back to a new Lookup when no LookupObject is set, so the
				' colour is checked either way.
				Dim DV As DataView
				Dim i As Integer
				' Passes PropertySet as the call type so the lookup routine knows the
				' request comes from this setter.
				DV = GetColorLookupList(CXLookupCallTypeConstants.PropertySet)
				If Not DV Is Nothing Then
					' DataView.Find searches the sort key, so the view is sorted on its
					' first column, which must hold the colour values; with a list of Blue
					' and Red, assigning Red makes Find return that row's index and clears
					' the flag, while Green returns -1 and leaves the property flagged.
					DV.Sort = DV.Table.Columns(0).ColumnName
					i = DV.Find(mstrColor)
					If i <> -1 Then
						blnLookupFound = True
						PropertyHasInvalidLookupValue("Color", False)
					End If
					' Clears the sort afterwards so the view is not left sorted for other
					' users of the lookup list.
					DV.Sort = String.Empty
					DV = Nothing
				End If
				If Not blnLookupFound Then
					PropertyHasInvalidLookupValue("Color", True)
				End If
				' Rules for Color, such as the 50-character limit added in AddBusinessRules,
				' run here unless mblnIgnoreCheckRules suppresses them; the property is marked
				' dirty either way.
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("Color")
				End If
				MarkDirty("Color")
			End If
		End Set
	End Property
	''' <summary>
	''' Gets or sets the OrderID integer
	''' DB integer data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetailColor_OrderID"), _
CXDBField(DBFieldName:="OrderID", DataType:=VelreLor.BusinessObject.DataType.LongInteger, Size:=4, Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.IsParentLink), _
NullValue(0)> _
Public Overridable Property OrderID() As Int32
		Get
			' As with Color, a denied read falls through and yields 0.
			If IsReadOK("OrderID") Then
				Return mlngOrderID
			End If
		End Get
		Set(ByVal Value As Int32)	   'Security applied on Public Property
			' OrderID is flagged IsParentLink, tying this row to its order; changing it reruns
			' the rules and marks it dirty but performs no lookup check.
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
	<BusinessProperty("ID_cap_OrderDetailColor_ProductID"), _
	 CXDBField(DBFieldName:="ProductID", DataType:=VelreLor.BusinessObject.DataType.LongInteger, Size:=4, Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.IsParentLink), _
	 NullValue(0)> _
	 Public Overridable Property ProductID() As Int32
		Get
			If IsReadOK("ProductID") Then
				Return mlngProductID
			End If
		End Get
		Set(ByVal Value As Int32)	   'Security applied on Public Property
			' ProductID is the second parent-link key; like OrderID it is not checked against
			' any lookup list here.
			If IsWriteOK("ProductID") _
				AndAlso ((Not Object.Equals(mlngProductID, Value))) Then

				mlngProductID = Value
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("ProductID")
				End If
				MarkDirty("ProductID")
			End If
		End Set
	End Property
	''' <summary>
	''' Gets or sets the Qty integer
	''' DB integer data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetailColor_Qty"), _
CXDBField(DBFieldName:="Qty", DataType:=VelreLor.BusinessObject.DataType.LongInteger, Size:=4), _
NullValue(0)> _
Public Overridable Property Qty() As Int32
		Get
			If IsReadOK("Qty") Then
				Return mlngQty
			End If
		End Get
		Set(ByVal Value As Int32)	   'Security applied on Public Property
			' Qty accepts any Int32, including zero or negative values; this class registers
			' no range rule for it.
			If IsWriteOK("Qty") _
				AndAlso ((Not Object.Equals(mlngQty, Value))) Then

				mlngQty = Value
				If Not mblnIgnoreCheckRules Then
					BrokenRules.CheckRules("Qty")
				End If
				MarkDirty("Qty")
			End If
		End Set
	End Property


	''' <summary>
	''' Gets the LineID integer 
	''' DB integer data
	''' </summary>
	<BusinessProperty("ID_cap_OrderDetailColor_LineID"), _
   CXDBField(DBFieldName:="LineID", DataType:=VelreLor.BusinessObject.DataType.LongInteger, Size:=4, _
   Flags:=CXDBFieldFlags.IsKeyField _
	   Or CXDBFieldFlags.IsParentLink _
	   Or CXDBFieldFlags.IsServerGenerated _
	   Or CXDBFieldFlags.IsLookup)> _
	Public Overridable ReadOnly Property LineID() As Int32
		Get
			' LineID has no setter, so the public interface cannot change it; its flags mark
			' it as the key, a parent link, server-generated and a lookup field.
			If IsReadOK("LineID") Then
				Return mlngLineID
			End If
		End Get
	End Property

	''' <summary>
	''' Tells the framework that lists of this object are OrderDetailColors collections.
	''' </summary>
	Public Overrides ReadOnly Property BusinessCollectionType() As System.Type
		Get
			Return GetType(OrderDetailColors)
		End Get
	End Property

	''' <summary>
	''' Clones an object from the database, based on given criteria.
	''' </summary>
	Public Shared Shadows Function Fetch(ByVal vLineID As Int32, ByVal vProductID As Int32, ByVal vOrderID As Int32, Optional ByVal nLevel As Integer = 0) As OrderDetailColor
		' Builds a Criteria from the object type, the descendant level and the three key
		' name/value pairs, and lets the data portal fetch the matching row.
		Return CSLA.DataPortal.Fetch(New Criteria(GetType(OrderDetailColor), nLevel, "LineID", vLineID, "ProductID", vProductID, "OrderID", vOrderID))

	End Function

	''' <summary>
	''' Loads an object from the database, based on given criteria.
	''' </summary>

	Public Shared Shadows Function Load(ByVal vLineID As Int32, ByVal vProductID As Int32, ByVal vOrderID As Int32, Optional ByVal nLevel As Integer = 0) As OrderDetailColor
		' Identical to Fetch: both send the same Criteria to DataPortal.Fetch.
		Return CSLA.DataPortal.Fetch(New Criteria(GetType(OrderDetailColor), nLevel, "LineID", vLineID, "ProductID", vProductID, "OrderID", vOrderID))

	End Function

	''' <summary>
	''' Loads a collection of items from the database, based on a Filter.
	''' </summary>
	Public Shared Shadows Function LoadList(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As OrderDetailColors
		' List loading is delegated to the collection base class; this overload passes a
		' filter set.
		Return OrderDetailColorsBase_.Fetch(_Filters, nLevel)
	End Function
	''' <summary>
	''' Loads a collection of items from the database, based on filtering, nested in the obj.
	''' </summary>
	Public Shared Shadows Function LoadListFromObj(ByVal obj As OrderDetailColor, Optional ByVal nLevel As Integer = 0) As OrderDetailColors
		' Delegates to the collection's Fetch overload that takes an OrderDetailColor as its
		' filter source.
		Return OrderDetailColorsBase_.Fetch(obj, nLevel)
	End Function

	''' <summary>
	''' Deletes an instance of the object from the database.
	''' </summary>
	''' <param name="vLineID">The Identity of the object to delete.</param>
	''' <param name="vProductID">The Identity of the object to delete.</param>
	''' <param name="vOrderID">The Identity of the object to delete.</param>
	''' <param name="nLevel">By passing this along, the level of descendent child objects that also gets fetched is determined. Zero indicates no descendents are to be fetched.</param>
	Public Shared Shadows Sub Delete(ByVal vLineID As Int32, ByVal vProductID As Int32, ByVal vOrderID As Int32, Optional ByVal nLevel As Integer = 0)
		' Deletes through the data portal with the same three-key Criteria as Fetch, so no
		' object has to be loaded first.
		CSLA.DataPortal.Delete(New Criteria(GetType(OrderDetailColor), nLevel, "LineID", vLineID, "ProductID", vProductID, "OrderID", vOrderID))
	End Sub

	''' <summary>
	''' Clones a new object of OrderDetailColor
	''' </summary>
	''' <remarks>This method provides a way of creating a new OrderDetailColor without
	''' using the NEW operator.
	'''	</remarks>
	Public Shared Shadows Function NewOrderDetailColor() As OrderDetailColor
		' Creates through the data portal with a Criteria carrying only the type and level 0,
		' so no key values are supplied; LineID is flagged as server-generated.
		Return CType(CSLA.DataPortal.Create(New Criteria(GetType(OrderDetailColor), 0)), OrderDetailColor)
	End Function

	''' <summary>
	''' Loads a collection of items from the database, based on a WhereSQL.
	''' </summary>
	''' <remarks>Specify the WhereSQL to select subset from the table. 
	''' You need to specify the entire WHERE clause, e.g. 
	'''   strWhereClause = "Where UnitPrice between 50 and 100 and ProductName like '%cola%'"
	''' </remarks>

	Public Shared Shadows Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As OrderDetailColors
		' The clause is passed on unchanged, so it must be a complete WHERE clause as in the
		' example above.
		Return OrderDetailColorsBase_.Fetch(strWhereClause, nLevel)
	End Function

#End Region ' Factory methods

#Region " Business rules and validation rules "
	Protected Overrides Sub AddBusinessRules()
		' Registers the base rules first, then points BrokenRules at this instance before
		' adding its own rules.
		MyBase.AddBusinessRules()

		With BrokenRules
			.SetTargetObject(Me)

			' Limits Color to 50 characters, matching the Size given in its CXDBField
			' attribute.
			.AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "Color", New VelreLor.BusinessObject.MaxLengthArgs("Color", 50))


			' force business objects to run business rules, in case this was not done previously
			If Not mblnIgnoreCheckRules Then
				' Evaluates every registered rule once so the broken-rule list is current from
				' the start, unless mblnIgnoreCheckRules is set.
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

	Public Overridable Function GetColorLookupList _
		 (Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.NotSet) As DataView

		Dim objLookup As LookupBase
		' Uses the LookupObject when one is set and otherwise a new Lookup, so the list can be
		' fetched without a LookupObject.
		If LookupObject Is Nothing Then
			objLookup = New Lookup
		Else
			objLookup = LookupObject
		End If

		' Asks GetPropertyLookupList for the list named GetColorList for the Color property,
		' passing the caller's call type through.
		Return GetPropertyLookupList(objLookup, "GetColorList", "Color", callType)

	End Function

#End Region	 'Lookup list routines

End Class

''' <summary>
''' Concrete type returned by the factory methods; it adds nothing to OrderDetailColorBase_.
''' </summary>
<Serializable()> _
  Public Class OrderDetailColor
	Inherits OrderDetailColorBase_

	''' <summary>
	''' Protected so that instances come from the shared factories and the data portal rather
	''' than from New.
	''' </summary>
	Protected Sub New()
		' prevent direct creation
	End Sub

End Class
