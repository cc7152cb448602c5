Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports Csla

Imports Csla.Server
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute

''' <summary>
''' Business Layer Base for business business object Customer 
''' The project name is NorthWindCX and the business object name is Customer.
''' </summary>
''' <remarks>
''' </remarks>
<Serializable()> _
<CXDBTableAttribute(TableName:="Customers", SelectFromClause:="Customers ")> _
Public MustInherit Class CustomerBase_
Inherits BusinessBaseDerived
#Region " Business & DB Properties "


  ''' <summary>
  ''' Backing field for Address. It starts as "", so a new object reads empty rather than Nothing,
  ''' and the attribute ties the field to the property it stores.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="Address")> _
protected mstrAddress as String = "" 


''' <summary>
''' Gets thy roperty value for Address					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_Address"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Address", DataType:=202, Size:=60)> _
  Public Overridable Property Address() As String
	Get
	' When the read check fails, the Get ends without a Return, so the property yields
	' Nothing, the default for String, instead of throwing. Every public property below
	' follows this pattern.
	If IsReadOK("Address") Then
		Return mstrAddress
    end if
	End Get
	
	Set(ByVal Value As String)
	
	' A refused write is dropped silently: the field keeps its value, no rule is checked
	' and nothing is marked dirty.
	If (Not IsWriteOK("Address")) Then
		Return
	End If
	
	' Assigning an equal value does nothing, so rules are not rerun and the object is not
	' marked dirty. Object.Equals treats Nothing and "" as different, so replacing "" with
	' Nothing counts as a change.
	If Not object.Equals(mstrAddress, Value) Then
		' The field is updated before the rule check, so the Address max-length rule sees
		' the new value rather than the old one.
		mstrAddress = Value
    	' While mblnIgnoreCheckRules is set, validation is skipped, but the change is still marked
    	' dirty below.
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("Address")
		End If
		' The dirty mark is applied even when the new value broke a rule, so an over-long
		' value still makes the object dirty and keeps its broken rule.
		MarkDirty("Address")
	End If
    End Set
End Property

  ''' <summary>
  ''' The Size of 15 in the field attribute matches the 15-character rule added in
  ''' AddBusinessRules. Every property in this class pairs its Size with a MaxLengthArgs limit the
  ''' same way.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="City")> _
protected mstrCity as String = "" 


''' <summary>
''' Gets thy roperty value for City					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_City"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="City", DataType:=202, Size:=15)> _
  Public Overridable Property City() As String
	Get
	If IsReadOK("City") Then
		Return mstrCity
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("City")) Then
		Return
	End If
	
	If Not object.Equals(mstrCity, Value) Then
		mstrCity = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("City")
		End If
		MarkDirty("City")
	End If
    End Set
End Property

  ''' <summary>
  ''' Company name, limited to 40 characters in both the field attribute and the validation rule.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="CompanyName")> _
protected mstrCompanyName as String = "" 


''' <summary>
''' Gets thy roperty value for CompanyName					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_CompanyName"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="CompanyName", DataType:=202, Size:=40)> _
  Public Overridable Property CompanyName() As String
	Get
	If IsReadOK("CompanyName") Then
		Return mstrCompanyName
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("CompanyName")) Then
		Return
	End If
	
	If Not object.Equals(mstrCompanyName, Value) Then
		mstrCompanyName = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("CompanyName")
		End If
		MarkDirty("CompanyName")
	End If
    End Set
End Property

  <CXPropertyVarAttribute(PropertyName:="ContactName")> _
protected mstrContactName as String = "" 


''' <summary>
''' Gets thy roperty value for ContactName					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_ContactName"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="ContactName", DataType:=202, Size:=30)> _
  Public Overridable Property ContactName() As String
	Get
	If IsReadOK("ContactName") Then
		Return mstrContactName
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("ContactName")) Then
		Return
	End If
	
	If Not object.Equals(mstrContactName, Value) Then
		mstrContactName = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("ContactName")
		End If
		MarkDirty("ContactName")
	End If
    End Set
End Property

  <CXPropertyVarAttribute(PropertyName:="ContactTitle")> _
protected mstrContactTitle as String = "" 


''' <summary>
''' Gets thy roperty value for ContactTitle					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_ContactTitle"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="ContactTitle", DataType:=202, Size:=30)> _
  Public Overridable Property ContactTitle() As String
	Get
	If IsReadOK("ContactTitle") Then
		Return mstrContactTitle
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("ContactTitle")) Then
		Return
	End If
	
	If Not object.Equals(mstrContactTitle, Value) Then
		mstrContactTitle = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("ContactTitle")
		End If
		MarkDirty("ContactTitle")
	End If
    End Set
End Property

  ''' <summary>
  ''' Country shares City's 15-character limit.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="Country")> _
protected mstrCountry as String = "" 


''' <summary>
''' Gets thy roperty value for Country					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_Country"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Country", DataType:=202, Size:=15)> _
  Public Overridable Property Country() As String
	Get
	If IsReadOK("Country") Then
		Return mstrCountry
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("Country")) Then
		Return
	End If
	
	If Not object.Equals(mstrCountry, Value) Then
		mstrCountry = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("Country")
		End If
		MarkDirty("Country")
	End If
    End Set
End Property

  ''' <summary>
  ''' Backing field for the primary key. The collection's ItemByPK, Contains and Remove overloads
  ''' match on this value.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="CustomerID")> _
protected mstrCustomerID as String = "" 


''' <summary>
''' Gets thy roperty value for CustomerID					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_CustomerID"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="CustomerID", DataType:=202, Size:=5, Flags:=CXDBFieldFlags.PrimaryKey)> _
  Public Overridable Property CustomerID() As String
	Get
	If IsReadOK("CustomerID") Then
		Return mstrCustomerID
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("CustomerID")) Then
		Return
	End If
	
	' Changing the key goes through the same path as any other field: it is checked
	' against the 5-character rule and marked dirty. CustomerIDOLD___ is not touched here.
	If Not object.Equals(mstrCustomerID, Value) Then
		mstrCustomerID = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("CustomerID")
		End If
		MarkDirty("CustomerID")
	End If
    End Set
End Property

  ''' <summary>
  ''' Fax and the phone-style properties that follow all share a 24-character limit.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="Fax")> _
protected mstrFax as String = "" 


''' <summary>
''' Gets thy roperty value for Fax					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_Fax"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Fax", DataType:=202, Size:=24)> _
  Public Overridable Property Fax() As String
	Get
	If IsReadOK("Fax") Then
		Return mstrFax
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("Fax")) Then
		Return
	End If
	
	If Not object.Equals(mstrFax, Value) Then
		mstrFax = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("Fax")
		End If
		MarkDirty("Fax")
	End If
    End Set
End Property

  <CXPropertyVarAttribute(PropertyName:="Phone")> _
protected mstrPhone as String = "" 


''' <summary>
''' Gets thy roperty value for Phone					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_Phone"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Phone", DataType:=202, Size:=24)> _
  Public Overridable Property Phone() As String
	Get
	If IsReadOK("Phone") Then
		Return mstrPhone
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("Phone")) Then
		Return
	End If
	
	If Not object.Equals(mstrPhone, Value) Then
		mstrPhone = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("Phone")
		End If
		MarkDirty("Phone")
	End If
    End Set
End Property

  ''' <summary>
  ''' PostalCode has the tightest limit after CustomerID, at 10 characters.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="PostalCode")> _
protected mstrPostalCode as String = "" 


''' <summary>
''' Gets thy roperty value for PostalCode					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_PostalCode"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="PostalCode", DataType:=202, Size:=10)> _
  Public Overridable Property PostalCode() As String
	Get
	If IsReadOK("PostalCode") Then
		Return mstrPostalCode
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("PostalCode")) Then
		Return
	End If
	
	If Not object.Equals(mstrPostalCode, Value) Then
		mstrPostalCode = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("PostalCode")
		End If
		MarkDirty("PostalCode")
	End If
    End Set
End Property

  <CXPropertyVarAttribute(PropertyName:="Region")> _
protected mstrRegion as String = "" 


''' <summary>
''' Gets thy roperty value for Region					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_Region"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Region", DataType:=202, Size:=15)> _
  Public Overridable Property Region() As String
	Get
	If IsReadOK("Region") Then
		Return mstrRegion
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("Region")) Then
		Return
	End If
	
	If Not object.Equals(mstrRegion, Value) Then
		mstrRegion = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("Region")
		End If
		MarkDirty("Region")
	End If
    End Set
End Property

  ''' <summary>
  ''' Phone2 maps to the column "Phone 2", which contains a space, so its property name and column
  ''' name differ. Fax2, CellPhone and CellPhone2 do the same.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="Phone2")> _
protected mstrPhone2 as String = "" 


''' <summary>
''' Gets thy roperty value for Phone2					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_Phone2"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Phone 2", DataType:=202, Size:=24)> _
  Public Overridable Property Phone2() As String
	Get
	If IsReadOK("Phone2") Then
		Return mstrPhone2
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("Phone2")) Then
		Return
	End If
	
	If Not object.Equals(mstrPhone2, Value) Then
		mstrPhone2 = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("Phone2")
		End If
		MarkDirty("Phone2")
	End If
    End Set
End Property

  ''' <summary>
  ''' Maps to the column "Fax 2"; rules and dirty marks still use the property name Fax2.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="Fax2")> _
protected mstrFax2 as String = "" 


''' <summary>
''' Gets thy roperty value for Fax2					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_Fax2"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Fax 2", DataType:=202, Size:=24)> _
  Public Overridable Property Fax2() As String
	Get
	If IsReadOK("Fax2") Then
		Return mstrFax2
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("Fax2")) Then
		Return
	End If
	
	If Not object.Equals(mstrFax2, Value) Then
		mstrFax2 = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("Fax2")
		End If
		MarkDirty("Fax2")
	End If
    End Set
End Property

  ''' <summary>
  ''' Maps to the column "Cell Phone".
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="CellPhone")> _
protected mstrCellPhone as String = "" 


''' <summary>
''' Gets thy roperty value for CellPhone					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_CellPhone"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Cell Phone", DataType:=202, Size:=24)> _
  Public Overridable Property CellPhone() As String
	Get
	If IsReadOK("CellPhone") Then
		Return mstrCellPhone
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("CellPhone")) Then
		Return
	End If
	
	If Not object.Equals(mstrCellPhone, Value) Then
		mstrCellPhone = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("CellPhone")
		End If
		MarkDirty("CellPhone")
	End If
    End Set
End Property

  ''' <summary>
  ''' Maps to the column "Cell Phone 2".
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="CellPhone2")> _
protected mstrCellPhone2 as String = "" 


''' <summary>
''' Gets thy roperty value for CellPhone2					
''' <summary>
  <BusinessPropertyAttribute("ID_cap_Customer_CellPhone2"), NullValueAttribute(""), CXDBFieldAttribute(DBFieldName:="Cell Phone 2", DataType:=202, Size:=24)> _
  Public Overridable Property CellPhone2() As String
	Get
	If IsReadOK("CellPhone2") Then
		Return mstrCellPhone2
    end if
	End Get
	
	Set(ByVal Value As String)
	
	If (Not IsWriteOK("CellPhone2")) Then
		Return
	End If
	
	If Not object.Equals(mstrCellPhone2, Value) Then
		mstrCellPhone2 = Value
    	If Not mblnIgnoreCheckRules Then
		BrokenRules.CheckRules("CellPhone2")
		End If
		MarkDirty("CellPhone2")
	End If
    End Set
End Property

  ''' <summary>
  ''' Unlike the other fields, this one has no BusinessPropertyAttribute or CXDBFieldAttribute,
  ''' and none of the public setters in this class writes to it.
  ''' </summary>
  <CXPropertyVarAttribute(PropertyName:="CustomerIDOLD___")> _
protected mstrCustomerIDOLD___ as String = "" 

''' <summary>
''' SetParentPointerForChildren runs once at construction, before any property is assigned.
''' </summary>
Protected Sub New()
	SetParentPointerForChildren()
End Sub

  ''' <summary>
  ''' A plain accessor with no read or write checks, no rule check and no dirty mark, unlike the
  ''' public properties.
  ''' </summary>
  Protected Overridable Property CustomerIDOLD___() As String
    Get
      Return mstrCustomerIDOLD___
    End Get
    Set(ByVal Value As String)
      mstrCustomerIDOLD___ = Value
    End Set
  End Property


  ''' <summary>
  ''' Names Customers as the collection type, matching CustomersBase_.BusinessType, which names
  ''' Customer.
  ''' </summary>
  Public Overrides ReadOnly Property BusinessCollectionType() As Type
    Get
      Return GetType(Customers)
    End Get
  End Property


  Shared Function Fetch(ByVal vCustomerID As String, Optional ByVal nLevel As Integer = 0) As Customer
    
      ' The criteria names the key column "CustomerID" and the value to match. The data portal
      ' builds and fills the Customer, and the result is cast back.
      Return CType(DataPortal.Fetch(New Criteria(GetType(Customer), nLevel, "CustomerID", vCustomerID)), Customer)
    
  End Function

  Public Shared Function Load(ByVal vCustomerID As String, Optional ByVal nLevel As Integer = 0) As Customer
      ' Builds the same criteria as Fetch, so both return the same result for the same key. Load
      ' is declared Public, while Fetch has no modifier and is therefore also Public as a class
      ' method in VB.
      Return CType(DataPortal.Fetch(New Criteria(GetType(Customer), nLevel, "CustomerID", vCustomerID)), Customer)
  End Function

  Public Shared Function LoadList(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Integer = 0) As Customers

Dim obj As Customers = Nothing

  ' Delegates to Customers.Fetch with the same filters and depth.
  obj = Customers.Fetch(_Filters, nLevel)


Return obj

End Function

Public Shared Function LoadListFromObj(ByVal obj As Customer, Optional ByVal nLevel As Integer = 0) As Customers

' A new, unsaved customer comes back alone in a fresh collection. A saved one is matched
' through filters built from its values.
Return Customers.Fetch(obj, nLevel)

End Function

      Public Shared Sub Delete(ByVal vCustomerID As String, Optional ByVal nLevel As Integer = 0)

          ' Deletes by key using the same criteria shape as Fetch, so no object needs to be
          ' loaded first.
          DataPortal.Delete(New Criteria(GetType(Customer), nLevel, "CustomerID", vCustomerID))

      End Sub

      '******************** NEW CODE BLOCK********************
      ''' <summary>
      ''' Creates an object of type Customer
      ''' The PK of this table is CustomerID Therefore the naming convention 
      ''' "NewCustomer".
      ''' </summary>
      ''' <remarks>There is no CRUD Here. 
      ''' There is no persistence it must be done by calling 
      ''' CurrentObjct.Update( based on BusinessBase).
      ''' </remarks>


      Public Shared Function NewCustomer() As Customer


          ' Level 0 and no key value are passed, and the data portal is asked to create rather
          ' than fetch, so no existing row is read.
          Return CType(DataPortal.Create(New Criteria(GetType(Customer), 0)), Customer)

      End Function

      '******************** NEW CODE BLOCK********************
      ''' <summary>
      ''' Loads the list according to an SQL where clause.
      ''' </summary>
      ''' <param name="strWhereClause">SQL where clause</param>
      ''' <remarks></remarks>
      Public Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Customers

          ' Passes the clause unchanged, together with nLevel, to Customers.Fetch.
          Return Customers.Fetch(strWhereClause, nLevel)

      End Function

#End Region

#Region " Business Methods "

  ''' <summary>
  ''' Registers one max-length rule for each string property. The base class's rules are added
  ''' first.
  ''' </summary>
  protected Overrides Sub AddBusinessRules()

    ' call base class 
    MyBase.AddBusinessRules()

    ' Call common validation rules routine
    With BrokenRules
      ' The rules run against this instance, so the target is set before any rule is added.
      .SetTargetObject(Me)

    ' max length for all strings
    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "Address", _
      new MaxLengthArgs("Address", 60))

    ' Each limit matches the Size in that property's CXDBFieldAttribute. For example, a
    ' 15-character City passes, and a 16-character one is reported as broken.
    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "City", _
      new MaxLengthArgs("City", 15))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "CompanyName", _
      new MaxLengthArgs("CompanyName", 40))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "ContactName", _
      new MaxLengthArgs("ContactName", 30))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "ContactTitle", _
      new MaxLengthArgs("ContactTitle", 30))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "Country", _
      new MaxLengthArgs("Country", 15))

    ' With a limit of 5, "ABCDE" passes and "ABCDEF" (6 characters) is reported as broken. The
    ' setter still stores the value and marks the object dirty.
    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "CustomerID", _
      new MaxLengthArgs("CustomerID", 5))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "Fax", _
      new MaxLengthArgs("Fax", 24))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "Phone", _
      new MaxLengthArgs("Phone", 24))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "PostalCode", _
      new MaxLengthArgs("PostalCode", 10))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "Region", _
      new MaxLengthArgs("Region", 15))

    ' The rule key is the property name Phone2, not the column "Phone 2", because the setters
    ' call CheckRules with property names.
    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "Phone2", _
      new MaxLengthArgs("Phone2", 24))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "Fax2", _
      new MaxLengthArgs("Fax2", 24))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "CellPhone", _
      new MaxLengthArgs("CellPhone", 24))

    .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, _
      "CellPhone2", _
      new MaxLengthArgs("CellPhone2", 24))

     ' Check all the rule.
      If Not mblnIgnoreCheckRules Then
        ' One full check runs after all rules are in place, so the broken-rule state reflects
        ' the starting values. Every field starts as "", well under every limit.
        .CheckRules()
      End If
    End With

  End Sub

''' <summary>
''' Gets the resource manager that allows strings
  ''' to be localized.
''' </summary>
  Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
    Get
      ' Returns the resource manager held by mGlobal rather than one created by this object.
      Return mGlobal.gResourceManager
    End Get
  End Property
  ''' <summary>
  ''' Gets the property descriptor for the given property.
  ''' </summary>
  ''' <param name="oProp"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As BusinessPropertyBaseDescriptor
    ' Wraps each property descriptor in a BusinessPropertyDescriptor. Assigning to the function
    ' name sets the return value.
    CustomPropertyDescriptor = New BusinessPropertyDescriptor(oProp)
  End Function


#End Region

End Class

''' <summary>
''' Serializable BusinessObject. BOSubClass
''' </summary>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class Customer
Inherits CustomerBase_


#Region " Business Methods "	
''' <summary>
''' Protected, so outside code cannot write New Customer and must go through Fetch, Load or
''' NewCustomer.
''' </summary>
Protected Sub New()

End Sub

#End Region

End Class
