Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Filters

#Region "Collection"

''' <summary>
''' Base collection for Supplier objects. It has a typed indexer, lookup and removal by
''' SupplierID, and an Add that rejects duplicates. Its shared Fetch overloads route every load
''' through CSLA.DataPortal with a criteria object naming the Suppliers type.
''' </summary>
<Serializable()> _
Public MustInherit Class SuppliersBase_
    Inherits VelreLor.BusinessObject.BusinessCollectionBaseDerived

#Region "Business Properties and Methods"

    ''' <summary>
    ''' Tells the base collection which item type it holds: the concrete Supplier, not
    ''' SupplierBase_.
    ''' </summary>
    Public Overrides ReadOnly Property BusinessType() As Type
        Get
            Return GetType(Supplier)
        End Get
    End Property

    Default Public Overridable ReadOnly Property Item(ByVal Index As Integer) As Supplier
        Get
            ' An out-of-range Index throws from the list. The cast throws if a non-Supplier
            ' item is in the list.
            Return CType(List(Index), Supplier)
        End Get
    End Property

    ''' <summary>
    ''' Linear scan that returns the first item with a matching ID, or Nothing when none
    ''' matches, so callers must test the result. SupplierID has no setter and its field starts
    ''' at 0, so new objects read 0 and a lookup of 0 returns the first of them.
    ''' </summary>
    Public Overridable ReadOnly Property ItemByPK(ByVal vSupplierID As Integer) As Supplier
        Get
            For Each objSupplier As Supplier In List
                If Object.Equals(objSupplier.SupplierID, vSupplierID) Then
                    Return objSupplier
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Both Add overloads end in AddtoList, so the duplicate check always runs.
    ''' </summary>
    Public Overridable Sub Add(ByVal objBO As Supplier)
        AddtoList(objBO)
    End Sub

    Public Overridable Sub Add(ByVal vSupplierID As Integer)
        ' Loads the record through the data portal before adding it, so this costs a database
        ' fetch and throws if the fetch fails.
        AddtoList(SupplierBase_.Fetch(vSupplierID))
    End Sub

    Protected Overridable Sub AddtoList(ByVal objBO As Supplier)
        ' Duplicates are decided by Contains, which uses Supplier.Equals as the base business
        ' class defines it. A second Add of the same object throws a plain Exception rather
        ' than being ignored.
        If Contains(objBO) = False Then
            MyBase.List.Add(objBO)
        Else
            Throw New Exception("Supplier already assigned")
        End If
    End Sub

    Public Overridable Sub Remove(ByVal objBO As Supplier)
        ' Removes through List, the same list the indexer and lookups read.
        List.Remove(objBO)
    End Sub

    Public Overridable Sub Remove(ByVal vSupplierID As Integer)
        ' Exit For is required: removing from List while its enumerator is still in use would
        ' make the next iteration throw. Only the first item with the ID is removed, and
        ' nothing happens when no item matches.
        For Each objSupplier As Supplier In List
            If Object.Equals(objSupplier.SupplierID, vSupplierID) Then
                Remove(objSupplier)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' These overloads compare objects with Equals. The Integer overloads compare SupplierID
    ''' instead, so two new objects that both read 0 match each other by ID even when Equals
    ''' says they differ.
    ''' </summary>
    Public Function Contains(ByVal objBO As Supplier) As Boolean
        For Each objSupplier As Supplier In List
            If objSupplier.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function ContainsDeleted(ByVal objBO As Supplier) As Boolean
        ' deletedList is kept by the base collection. Checking it tells an item the collection
        ' has taken out of List apart from one it never held.
        For Each objSupplier As Supplier In deletedList
            If objSupplier.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Same ID scan as ItemByPK, but it returns only whether a match exists.
    ''' </summary>
    Public Function Contains(ByVal vSupplierID As Integer) As Boolean
        For Each objSupplier As Supplier In List
            If Object.Equals(objSupplier.SupplierID, vSupplierID) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function ContainsDeleted(ByVal vSupplierID As Integer) As Boolean
        ' Same as the Integer Contains, but over deletedList.
        For Each objSupplier As Supplier In deletedList
            If Object.Equals(objSupplier.SupplierID, vSupplierID) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "Constructor & New"

    ''' <summary>
    ''' The constructor is protected, so instances come from Suppliers or the factories. These
    ''' flags let bound UI components add, edit, remove, find and sort.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
        'Not Used: AllowNew should be set false in UI components 
        AllowRemove = True
        AllowNew = True
        AllowEdit = True
        AllowFind = True
        AllowSort = True
    End Sub

    ''' <summary>
    ''' Friend, so only code in this assembly creates empty collections this way.
    ''' </summary>
    Friend Shared Function NewSuppliers() As Suppliers
        Return New Suppliers
    End Function

#End Region

#Region "Factory Methods"

    ''' <summary>
    '''     Used to load a collection of business objects class based on the
    '''     filter expression provided	    
    ''' </summary>
    Public Shared Function Fetch(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Suppliers
        ' CriteriaForFilters carries the Suppliers type, the filters and nLevel to the data
        ' portal, which builds and fills the collection. The result is cast back to Suppliers.
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForFilters(GetType(Suppliers), _Filters, nLevel)), Suppliers)
    End Function

    ''' <summary>
    '''     Used to load a collection of business objects class based on the
    '''     filter expression provided	    
    ''' </summary>
    Public Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Suppliers
        ' Same path as the filter overload, but the criteria carries a SQL where-clause string
        ' as given.
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForWhereClause(GetType(Suppliers), strWhereClause, nLevel)), Suppliers)
    End Function

    ''' <summary>
    '''     Used to load a collection of business objects class based
    '''     on the unique information suppled by the object		
    ''' </summary>
    ''' <remarks>
    ''' If the object doesn't contain data the object is assumed to be
    ''' a new object and is added to the collection being returned
    ''' </remarks>
    Public Shared Function Fetch(ByVal obj As Supplier, Optional ByVal nLevel As Integer = 0) As Suppliers
        ' If the object is new there is nothing
        ' to fetch so just return a blank collection 
        If obj.IsNew Then
            ' A new object has no stored row to match. The collection returned holds just that
            ' object, and no data portal call is made.
            Dim col As Suppliers
            col = New Suppliers
            ' Goes through Add, so the duplicate check runs against a fresh empty collection
            ' and cannot throw here.
            col.Add(obj)
            Return col
        End If

        ' MakeFilters turns the stored object into CXFilters, which go to the filter overload
        ' of Fetch with the same nLevel.
        Return Fetch(CType(BusinessCollectionBaseDerived.MakeFilters(CType(obj, CSLA.BusinessBase)), CXFilters), nLevel)
    End Function

#End Region

End Class

''' <summary>
''' Concrete collection. Its public constructor makes it creatable, which the protected base
''' constructor is not.
''' </summary>
<Serializable()> _
Public Class Suppliers
    Inherits SuppliersBase_

    Public Sub New()
        ' Runs the base constructor, which sets all the Allow flags to True.
        MyBase.New()
    End Sub
End Class

#End Region

#Region "Business Object"

''' <summary>
''' Business object for one Suppliers row. CXDBTable names the table and the select clause. Each
''' field's CXPropertyVar ties it to a property name, and each property's CXDBField gives its
''' column name, type code, size and flags.
''' </summary>
<Serializable(), _
 CXDBTable(TableName:="Suppliers", SelectFromClause:="Suppliers ")> _
Public MustInherit Class SupplierBase_
    Inherits VelreLor.BusinessObject.BusinessBaseDerived

#Region "Business Properties and Methods"

#Region "BusinessObjectVariables"
    ''' <summary>
    ''' String fields start as "" to match the NullValue("") on their properties, so a fresh
    ''' object never holds Nothing in them.
    ''' </summary>
    <CXPropertyVar(PropertyName:="Address")> _
    Protected mstrAddress As String = ""
    <CXPropertyVar(PropertyName:="City")> _
    Protected mstrCity As String = ""
    <CXPropertyVar(PropertyName:="CompanyName")> _
    Protected mstrCompanyName As String = ""
    <CXPropertyVar(PropertyName:="ContactName")> _
    Protected mstrContactName As String = ""
    <CXPropertyVar(PropertyName:="ContactTitle")> _
    Protected mstrContactTitle As String = ""
    <CXPropertyVar(PropertyName:="Country")> _
    Protected mstrCountry As String = ""
    <CXPropertyVar(PropertyName:="Fax")> _
    Protected mstrFax As String = ""
    <CXPropertyVar(PropertyName:="HomePage")> _
    Protected mstrHomePage As String = ""
    <CXPropertyVar(PropertyName:="Phone")> _
    Protected mstrPhone As String = ""
    <CXPropertyVar(PropertyName:="PostalCode")> _
    Protected mstrPostalCode As String = ""
    <CXPropertyVar(PropertyName:="Region")> _
    Protected mstrRegion As String = ""
    ''' <summary>
    ''' Backing field for the read-only SupplierID; no property setter writes it, so it stays 0
    ''' until set by other means.
    ''' </summary>
    <CXPropertyVar(PropertyName:="SupplierID")> _
    Protected mlngSupplierID As Integer
    <CXPropertyVar(PropertyName:="SupplierIDOLD___")> _
    Protected mlngSupplierIDOLD___ As Integer
#End Region

    ''' <summary>
    ''' Runs the base class's SetParentPointerForChildren on every construction.
    ''' </summary>
    Protected Sub New()
        SetParentPointerForChildren()
    End Sub

    ''' <summary>
    ''' Protected accessor over mlngSupplierIDOLD___. It skips the read and write checks, rule
    ''' checks and dirty marking that the public properties use.
    ''' </summary>
    Protected Overridable Property SupplierIDOLD___() As Integer
        Get
            Return mlngSupplierIDOLD___
        End Get
        Set(ByVal value As Integer)
            mlngSupplierIDOLD___ = value
        End Set
    End Property

    ''' <summary>
    ''' Every string property follows this pattern. The getter returns the field only when
    ''' IsReadOK allows, and otherwise Nothing. The setter silently drops any write that
    ''' IsWriteOK refuses.
    ''' </summary>
    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_Address"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="Address", DataType:=202, Size:=60)> _
    Public Overridable Property Address() As String
        Get
            If IsReadOK("Address") Then
                Return mstrAddress
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("Address") Then Return
            ' Assigning the same value does nothing, so the object is not marked dirty and no
            ' rules rerun. Changing "" to Nothing counts as a change because Object.Equals
            ' treats them as different.
            If Not Object.Equals(mstrAddress, value) Then
                mstrAddress = value
                ' The value is stored before the rules run, so a 61-character Address is kept
                ' and the broken 60-character rule is recorded rather than the value rejected.
                ' With mblnIgnoreCheckRules set, the value is stored and marked dirty but no
                ' rule is checked.
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("Address")
                MarkDirty("Address")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Size 15 here matches the City limit in AddBusinessRules, so changing a column size means
    ''' changing both places.
    ''' </summary>
    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_City"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="City", DataType:=202, Size:=15)> _
    Public Overridable Property City() As String
        Get
            If IsReadOK("City") Then
                Return mstrCity
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("City") Then Return
            If Not Object.Equals(mstrCity, value) Then
                mstrCity = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("City")
                MarkDirty("City")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_CompanyName"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="CompanyName", DataType:=202, Size:=40)> _
    Public Overridable Property CompanyName() As String
        Get
            If IsReadOK("CompanyName") Then
                Return mstrCompanyName
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("CompanyName") Then Return
            If Not Object.Equals(mstrCompanyName, value) Then
                mstrCompanyName = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("CompanyName")
                MarkDirty("CompanyName")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_ContactName"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="ContactName", DataType:=202, Size:=30)> _
    Public Overridable Property ContactName() As String
        Get
            If IsReadOK("ContactName") Then
                Return mstrContactName
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("ContactName") Then Return
            If Not Object.Equals(mstrContactName, value) Then
                mstrContactName = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("ContactName")
                MarkDirty("ContactName")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_ContactTitle"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="ContactTitle", DataType:=202, Size:=30)> _
    Public Overridable Property ContactTitle() As String
        Get
            If IsReadOK("ContactTitle") Then
                Return mstrContactTitle
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("ContactTitle") Then Return
            If Not Object.Equals(mstrContactTitle, value) Then
                mstrContactTitle = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("ContactTitle")
                MarkDirty("ContactTitle")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_Country"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="Country", DataType:=202, Size:=15)> _
    Public Overridable Property Country() As String
        Get
            If IsReadOK("Country") Then
                Return mstrCountry
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("Country") Then Return
            If Not Object.Equals(mstrCountry, value) Then
                mstrCountry = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("Country")
                MarkDirty("Country")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_Fax"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="Fax", DataType:=202, Size:=24)> _
    Public Overridable Property Fax() As String
        Get
            If IsReadOK("Fax") Then
                Return mstrFax
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("Fax") Then Return
            If Not Object.Equals(mstrFax, value) Then
                mstrFax = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("Fax")
                MarkDirty("Fax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' HomePage's size is the same number given to its length rule, so that rule only stops
    ''' text longer than the column allows.
    ''' </summary>
    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_HomePage"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="HomePage", DataType:=203, Size:=536870910)> _
    Public Overridable Property HomePage() As String
        Get
            If IsReadOK("HomePage") Then
                Return mstrHomePage
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("HomePage") Then Return
            If Not Object.Equals(mstrHomePage, value) Then
                mstrHomePage = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("HomePage")
                MarkDirty("HomePage")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_Phone"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="Phone", DataType:=202, Size:=24)> _
    Public Overridable Property Phone() As String
        Get
            If IsReadOK("Phone") Then
                Return mstrPhone
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("Phone") Then Return
            If Not Object.Equals(mstrPhone, value) Then
                mstrPhone = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("Phone")
                MarkDirty("Phone")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_PostalCode"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="PostalCode", DataType:=202, Size:=10)> _
    Public Overridable Property PostalCode() As String
        Get
            If IsReadOK("PostalCode") Then
                Return mstrPostalCode
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("PostalCode") Then Return
            If Not Object.Equals(mstrPostalCode, value) Then
                mstrPostalCode = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("PostalCode")
                MarkDirty("PostalCode")
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_Region"), VelreLor.BusinessObject.CustomAttribute.NullValue(""), _
     CXDBField(DBFieldName:="Region", DataType:=202, Size:=15)> _
    Public Overridable Property Region() As String
        Get
            If IsReadOK("Region") Then
                Return mstrRegion
            End If
        End Get
        Set(ByVal value As String)
            If Not IsWriteOK("Region") Then Return
            If Not Object.Equals(mstrRegion, value) Then
                mstrRegion = value
                If Not mblnIgnoreCheckRules Then BrokenRules.CheckRules("Region")
                MarkDirty("Region")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SupplierID is flagged as identity, database-generated, primary key and unique key. With
    ''' no setter, code outside the class cannot change it. It is the key that ItemByPK, Remove
    ''' and Contains match on.
    ''' </summary>
    <VelreLor.BusinessObject.CustomAttribute.BusinessProperty("ID_cap_Supplier_SupplierID"), _
     CXDBField(DBFieldName:="SupplierID", DataType:=3, Size:=4, Flags:=CXDBFieldFlags.Identity Or CXDBFieldFlags.DBGenerated Or CXDBFieldFlags.PrimaryKey Or CXDBFieldFlags.UniqueKey)> _
    Public Overridable ReadOnly Property SupplierID() As Integer
        Get
            If IsReadOK("SupplierID") Then
                Return mlngSupplierID
            End If
        End Get
    End Property
#End Region

#Region "Base Methods"
    'Base structure to support Business Object Development 

    Public Overrides ReadOnly Property BusinessCollectionType() As Type
        Get
            ' Pairs this object with Suppliers, the collection type that holds it.
            Return GetType(Suppliers)
        End Get
    End Property

    'Factory Methods
    Public Shared Function Fetch(ByVal vSupplierID As Integer, Optional ByVal nLevel As Integer = 0) As Supplier
        ' Fetch and Load make the same call: a Criteria with Supplier, nLevel and the key
        ' column SupplierID with its value, which the data portal uses to build and fill the
        ' object.
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Criteria(GetType(Supplier), nLevel, "SupplierID", vSupplierID)), Supplier)
    End Function

    Public Shared Function Load(ByVal vSupplierID As Integer, Optional ByVal nLevel As Integer = 0) As Supplier
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Criteria(GetType(Supplier), nLevel, "SupplierID", vSupplierID)), Supplier)
    End Function

    Public Shared Function LoadList(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Suppliers
        ' LoadList, LoadListFromObj and LoadListByWhereSQL only forward to the collection's
        ' Fetch overloads; the cast is of a result already typed Suppliers.
        Return CType(NorthWindCX.BusinessObject.SuppliersBase_.Fetch(_Filters, nLevel), NorthWindCX.BusinessObject.Suppliers)
    End Function

    Public Shared Function LoadListFromObj(ByVal obj As Supplier, Optional ByVal nLevel As Integer = 0) As Suppliers
        Return CType(NorthWindCX.BusinessObject.SuppliersBase_.Fetch(obj, nLevel), NorthWindCX.BusinessObject.Suppliers)
    End Function

    Public Shared Sub Delete(ByVal vSupplierID As Integer, Optional ByVal nLevel As Integer = 0)
        ' Deletes by key through the data portal without loading an object first.
        CSLA.DataPortal.Delete(New VelreLor.BusinessObject.Criteria(GetType(Supplier), nLevel, "SupplierID", vSupplierID))
    End Sub

    Public Shared Function NewSupplier() As Supplier
        ' New objects come from DataPortal.Create at level 0 rather than from New, because the
        ' constructors are protected.
        Return CType(CSLA.DataPortal.Create(New VelreLor.BusinessObject.Criteria(GetType(Supplier), 0)), Supplier)
    End Function

    Public Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Suppliers
        Return CType(NorthWindCX.BusinessObject.SuppliersBase_.Fetch(strWhereClause, nLevel), NorthWindCX.BusinessObject.Suppliers)
    End Function

    'Business and Validation Rules
    Protected Overrides Sub AddBusinessRules()
        ' Base rules are added first, and the length rules below are then bound to this
        ' object.
        MyBase.AddBusinessRules()

        With BrokenRules
            ' SetTargetObject precedes AddRule and CheckRules so every rule is checked against
            ' this instance.
            .SetTargetObject(Me)

            ' Each limit matches its property's CXDBField Size, e.g. Address 60 and PostalCode
            ' 10, so a 12-character postal code breaks its rule. SupplierID gets no rule.
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "Address", New VelreLor.BusinessObject.MaxLengthArgs("Address", 60))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "City", New VelreLor.BusinessObject.MaxLengthArgs("City", 15))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "CompanyName", New VelreLor.BusinessObject.MaxLengthArgs("CompanyName", 40))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "ContactName", New VelreLor.BusinessObject.MaxLengthArgs("ContactName", 30))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "ContactTitle", New VelreLor.BusinessObject.MaxLengthArgs("ContactTitle", 30))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "Country", New VelreLor.BusinessObject.MaxLengthArgs("Country", 15))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "Fax", New VelreLor.BusinessObject.MaxLengthArgs("Fax", 24))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "HomePage", New VelreLor.BusinessObject.MaxLengthArgs("HomePage", 536870910))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "Phone", New VelreLor.BusinessObject.MaxLengthArgs("Phone", 24))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "PostalCode", New VelreLor.BusinessObject.MaxLengthArgs("PostalCode", 10))
            .AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf VelreLor.BusinessObject.ValidationRulesBase.rlMaxFieldLength), "Region", New VelreLor.BusinessObject.MaxLengthArgs("Region", 15))
            ' Checks every rule once, so a fresh object starts with its broken rules already
            ' known unless checking is switched off.
            If Not mblnIgnoreCheckRules Then .CheckRules()
        End With

    End Sub

    Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
        Get
            ' Returns the resource manager held in mGlobal.gResourceManager.
            Return mGlobal.gResourceManager
        End Get
    End Property

    Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As BusinessPropertyBaseDescriptor
        ' Wraps each property descriptor in BusinessPropertyDescriptor, the descriptor type
        ' this override returns.
        Return New BusinessPropertyDescriptor(oProp)
    End Function

    'Close Base structure to support Business Object Development 
#End Region

End Class

''' <summary>
''' Concrete supplier type used by the collection and the factories. Its protected constructor
''' forces creation through the factory methods.
''' </summary>
<Serializable()> _
Public Class Supplier
    Inherits SupplierBase_

    'Constructor for the Supplier object
    Protected Sub New()

    End Sub

#Region "Custom Code"
    ' You may add code here and regenerate, as this will never be overwritten
#End Region
End Class

#End Region

#Region "Stored Procedure"

''' <summary>
''' Derives from StoredProcBase and adds nothing but a public parameterless constructor.
''' </summary>
Public Class StoredProc
    Inherits VelreLor.BusinessObject.StoredProcBase

    Public Sub New()
    End Sub

#Region "Custom Code"
    ' You may add code here and regenerate, as this will never be overwritten
#End Region
End Class

#End Region
