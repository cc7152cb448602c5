Imports System.ComponentModel
Imports CSLA
Imports VelreLor.BusinessObject

''' <summary> Implements Category business object (base class). </summary>
<Serializable()> _
<CustomAttribute.CXDBTableAttribute(TableName:="Categories", SelectFromClause:="Categories ")> _
Public MustInherit Class CategoryBase_
	Inherits BusinessBaseDerived

	#Region " Business Methods "
		''' <summary>
		''' Each field carries CXPropertyVarAttribute naming the property it backs; the string
		''' fields start as empty strings rather than Nothing, so a new category reads "" until
		''' it is set.
		''' </summary>
		<CustomAttribute.CXPropertyVarAttribute(PropertyName:="CategoryID")> _
			Protected mlngCategoryID As Int32
		<CustomAttribute.CXPropertyVarAttribute(PropertyName:="Description")> _
			Protected mstrDescription As String = ""
		<CustomAttribute.CXPropertyVarAttribute(PropertyName:="CategoryName")> _
			Protected mstrCategoryName As String = ""
		<CustomAttribute.CXPropertyVarAttribute(PropertyName:="Picture_")> _
			Protected mstrPicture_ As String = ""
		''' <summary>
		''' Within this class, only the protected CategoryIDOLD___ property reads or writes this
		''' field.
		''' </summary>
		<CustomAttribute.CXPropertyVarAttribute(PropertyName:="CategoryIDOLD___")> _
			Protected mlngCategoryIDOLD___ As Int32

		''' <summary>
		''' Field initializers, including the one that creates mcolProducts, run after
		''' MyBase.New, so the Products collection already exists when
		''' SetParentPointerForChildren links it to this object.
		''' </summary>
		Protected Sub New()
			MyBase.New()
			SetParentPointerForChildren()
		End Sub
	#End Region 

	#Region " Constants and DB Names "
		''' <summary>
		''' This is a plain accessor with no IsReadOK or IsWriteOK check, unlike the public
		''' properties below.
		''' </summary>
		Protected Overridable Property CategoryIDOLD___() As Int32
			Get
				Return mlngCategoryIDOLD___
			End Get

			Set(ByVal Value As Int32)
				mlngCategoryIDOLD___ = Value
			End Set
		End Property


	#End Region
	
	#Region " Object Properties "

		''' <summary>Gets the underlying <c>Int32</c> value for property <c>CategoryID</c>.</summary>							
			<CustomAttribute.CXDBFieldAttribute(DBFieldName:="CategoryID", _
				DataType:=3, Size:=4, _
				Flags:=(CustomAttribute.CXDBFieldFlags.ePrimaryKey Or CustomAttribute.CXDBFieldFlags.eRowIdentity Or _
				 	CustomAttribute.CXDBFieldFlags.eUniqueValueRequired Or CustomAttribute.CXDBFieldFlags.eVisible Or _
				 	CustomAttribute.CXDBFieldFlags.eReadOnly))> _
			<CustomAttribute.BusinessPropertyAttribute("ID_cap_Category_CategoryID")> _
			Public Overridable ReadOnly Property CategoryID() As Int32
		Get
			' Return Nothing if the property is reserved for a security reason.
			If Not IsReadOK("CategoryID") Then Return Nothing
			
			' On a denied read, Nothing converts to 0 for an Int32, so callers see 0 rather
			' than an error. ItemByPK, Contains and Remove in Categories compare through this
			' getter, so they see the same 0.
			Return mlngCategoryID
			End Get
			End Property
		
		''' <summary>Gets and sets the underlying <c>String</c> value for property <c>Description</c>.</summary>							
			<CustomAttribute.CXDBFieldAttribute(DBFieldName:="Description", _
				DataType:=203, Size:=536870910)> _
			<CustomAttribute.NullValueAttribute("")> _
			<CustomAttribute.BusinessPropertyAttribute("ID_cap_Category_Description")> _
			Public Overridable Property Description() As String
		Get
			' Return Nothing if the property is reserved for a security reason.
			If Not IsReadOK("Description") Then Return Nothing
			
			Return mstrDescription
           End Get
           Set(ByVal Value As String)
			' A denied write leaves the field unchanged and raises no error, so a caller can't
			' tell from the setter alone whether the value was stored.
			If Not IsWriteOK("Description") Then Exit Property

			' Returns True if either mstrDescription or Value are Nothing and the other isn't.
			If Not Object.Equals(mstrDescription, Value) Then
				' The field is assigned first so the rules checked next see the new value, and
				' MarkDirty runs after that. Assigning the current value again skips all three
				' steps, so the object is not marked dirty.
				mstrDescription = Value
				'CodeGen: To preserve non-generated validation, comment next two lines and modify ValidationRulesBase (not generated).
				If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("Description")
				MarkDirty("Description")
			End If
		End Set
			End Property
		
		''' <summary>Gets and sets the underlying <c>String</c> value for property <c>CategoryName</c>.</summary>							
			<CustomAttribute.CXDBFieldAttribute(DBFieldName:="CategoryName", _
				DataType:=202, Size:=15)> _
			<CustomAttribute.NullValueAttribute("")> _
			<CustomAttribute.CXRuleAttribute("rlCategoryName")> _
			<CustomAttribute.BusinessPropertyAttribute("ID_cap_Category_CategoryName")> _
			Public Overridable Property CategoryName() As String
		Get
			' Return Nothing if the property is reserved for a security reason.
			If Not IsReadOK("CategoryName") Then Return Nothing
			
			Return mstrCategoryName
           End Get
           Set(ByVal Value As String)
			' CategoryName has two rules added in AddBusinessRules, rlCategoryName and a
			' 15-character maximum, and both run through CheckRules("CategoryName") after the
			' assignment. A 16-character name is therefore still stored before the check runs.
			If Not IsWriteOK("CategoryName") Then Exit Property

			' Returns True if either mstrCategoryName or Value are Nothing and the other isn't.
			If Not Object.Equals(mstrCategoryName, Value) Then
				mstrCategoryName = Value
				'CodeGen: To preserve non-generated validation, comment next two lines and modify ValidationRulesBase (not generated).
				If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("CategoryName")
				MarkDirty("CategoryName")
			End If
		End Set
			End Property
		
		''' <summary>Gets and sets the underlying <c>String</c> value for property <c>Picture_</c>.</summary>							
			<CustomAttribute.CXDBFieldAttribute(DBFieldName:="Picture", _
				DataType:=202, Size:=100)> _
			<CustomAttribute.NullValueAttribute("")> _
			<CustomAttribute.BusinessPropertyAttribute("ID_cap_Category_Picture")> _
			Public Overridable Property Picture_() As String
		Get
			' Return Nothing if the property is reserved for a security reason.
			If Not IsReadOK("Picture_") Then Return Nothing
			
			Return mstrPicture_
           End Get
           Set(ByVal Value As String)
			' The property is named Picture_ while its database field is Picture. Rule checks
			' and MarkDirty use the property name Picture_.
			If Not IsWriteOK("Picture_") Then Exit Property

			' Returns True if either mstrPicture_ or Value are Nothing and the other isn't.
			If Not Object.Equals(mstrPicture_, Value) Then
				mstrPicture_ = Value
				'CodeGen: To preserve non-generated validation, comment next two lines and modify ValidationRulesBase (not generated).
				If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("Picture_")
				MarkDirty("Picture_")
			End If
		End Set
			End Property
		
	#End Region 

	#Region " Children "
		''' <summary>
		''' Starts as an empty collection from NewProducts, so Products does not return Nothing
		''' before any load unless a caller assigns Nothing.
		''' </summary>
		<CustomAttribute.CXPropertyVarAttribute(PropertyName:="Products")> _
		Protected mcolProducts As Products = ProductsBase_.NewProducts()

		''' <summary>Gets <c>Products</c> collection object.</summary>
<CustomAttribute.CXChildTypeAttribute(GetType(Product))> _
<CustomAttribute.BusinessPropertyAttribute("ID_cap_Products")> _
<CustomAttribute.CXLinkPropertyAttribute("CategoryID", "CategoryID")> _
   Public Overridable Property Products() As Products
       Get
           Return mcolProducts
       End Get
       Set(ByVal Value As Products)
           mcolProducts = Value

           ' Any collection assigned here, including the fresh one that LoadProducts creates, is
           ' relinked to this object as its parent. Without this call, the new collection would
           ' stay unlinked.
           SetParentPointerForChildren()
       End Set
End Property

		''' <summary>
		''' Children load lazily and a new category is always skipped. Example: the first call
		''' on a saved category loads, a second call does nothing, and LoadProducts(True)
		''' replaces the collection and loads again.
		''' </summary>
		Public Overridable Sub LoadProducts(Optional ByVal blnReset As Boolean = False)
			If Not IsNew AndAlso (Not ProductsIsLoaded Or blnReset) Then
		 		' Assigning through the property rather than the field relinks the fresh
		 		' collection before LoadRelatedChildren fills it by the type name "Products".
		 		Me.Products = ProductsBase_.NewProducts()
				LoadRelatedChildren(GetType(Products).Name, 0)
				' The flag is set after loading, so a later call without blnReset returns
				' early.
				ProductsIsLoaded = True
			End If
		End Sub

		Protected Overridable Property ProductsIsLoaded() As Boolean
			Get
				Return mblnProductsIsLoaded
			End Get
			
			Set(ByVal Value As Boolean)
				mblnProductsIsLoaded = Value
			End Set
		End Property

		Protected mblnProductsIsLoaded as Boolean

	#End Region

	''' <summary>
	''' Names Categories as the collection type paired with this object.
	''' </summary>
	Public Overrides ReadOnly Property BusinessCollectionType() As Type
		Get
			Return GetType(Categories)
		End Get
	End Property
	
	#Region " Factory Methods "

		''' <summary>
		''' Fetch and Load build the same Criteria, keyed on the field name "CategoryID", and
		''' pass nLevel through unchanged. The data portal result is cast to Category.
		''' </summary>
		Public Overloads Shared Function Fetch(ByVal vCategoryID As Int32, _
               Optional ByVal nLevel As Int32 = 0) As Category
               Return CType(DataPortal.Fetch(New Criteria(GetType(Category), nLevel, _
                                                          "CategoryID", vCategoryID)), Category)
		End Function

		Public Overloads Shared Function Load( _
			ByVal vCategoryID As Int32, Optional ByVal nLevel As Int32 = 0) As Category
				Return CType(DataPortal.Fetch(New Criteria(GetType(Category), nLevel, _
                                                              "CategoryID", vCategoryID)), Category)
		End Function
		
			
		''' <summary>
		''' LoadList, LoadListFromObj and LoadListByWhereSQL each delegate to the matching
		''' Categories.Fetch overload, passing nLevel along.
		''' </summary>
		Public Overloads Shared Function LoadList( _
			ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, _
			Optional ByVal nLevel As Int32 = 0) As Categories
               Return Categories.Fetch(_Filters, nLevel)
		End Function

			
		Public Overloads Shared Function LoadListFromObj( _
			ByVal obj As Category, _
			Optional ByVal nLevel As Int32 = 0) As Categories
               Return Categories.Fetch(obj, nLevel)
		End Function
			

		''' <summary>
		''' Deletes by key alone, so no loaded instance is needed.
		''' </summary>
		Public Overloads Shared Sub Delete(ByVal vCategoryID As Int32, Optional ByVal nLevel As Int32 = 0)
               DataPortal.Delete(New Criteria(GetType(Category), nLevel, _
                                              "CategoryID", vCategoryID))
		End Sub

			
		''' <summary>
		''' Creates the object through the data portal at level 0, with no key value.
		''' </summary>
		Public Overloads Shared Function NewCategory() As Category
               Return CType(DataPortal.Create(New Criteria(GetType(Category), 0)), Category)
		End Function
			
		Public Overloads Shared Function LoadListByWhereSQL( _
				ByVal strWhereClause As String, _
				Optional ByVal nLevel As Int32 = 0) As Categories
			Return Categories.Fetch(strWhereClause, nLevel)
		End Function
			

	#End Region 

	#Region " Validation Rules "

	''' <summary>
	''' This method is overridden to add business/validation rules to the attached RulesManager.
	''' </summary>
	Protected Overrides Sub AddBusinessRules()
		' Base rules are added first, and SetTargetObject(Me) is called before any AddRule so
		' the rules run against this object.
		MyBase.AddBusinessRules()

		With BrokenRules
			.SetTargetObject(Me)

			'CodeGen: Repeat the following line for each max-length property.
			.AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "Description", New MaxLengthArgs("Description", 536870910))
			' Each maximum matches the Size in its field attribute: 536870910 for Description,
			' 15 for CategoryName and 100 for Picture_.
			.AddRule(AddressOf ValidationRules.rlCategoryName, "CategoryName", New CSLA.BrokenRules.RuleArgs("CategoryName"))
			.AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "CategoryName", New MaxLengthArgs("CategoryName", 15))
			.AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "Picture_", New MaxLengthArgs("Picture_", 100))

			' Runs every rule once so a newly built object starts with its broken-rule state
			' computed, unless mblnIgnoreCheckRules is set.
			If Not mblnIgnoreCheckRules Then .CheckRules()
		End With
	End Sub

#End Region

	''' <summary>
	''' Returns the same shared manager as BusinessPropertyDescriptor, so both draw strings from
	''' one source.
	''' </summary>
	Protected Overrides ReadOnly Property StringResourceManager() As Resources.ResourceManager
		Get
			Return NorthWindCX.mGlobal.gResourceManager
		End Get
	End Property

	''' <summary>
	''' Wraps each property descriptor in BusinessPropertyDescriptor, which ties property
	''' metadata to that shared manager.
	''' </summary>
	Protected Overrides Function CustomPropertyDescriptor(oProp As PropertyDescriptor) As BusinessPropertyBaseDescriptor
		Return New BusinessPropertyDescriptor(oProp)
	End Function

End Class
