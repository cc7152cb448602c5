Imports System.ComponentModel
Imports CSLA
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Abstract "base" class for Product. All custom code should go in the derived "Product" class
''' </summary>
<Serializable(), CXDBTable(TableName:="Products", SelectFromClause:="Products ")> _
Public MustInherit Class ProductBase_
    Inherits BusinessBaseDerived
#Region "Declarations"
    ''' <summary>
    ''' Fields are Protected, so derived Product code can read them directly and skip the IsReadOK
    ''' check each getter applies.
    ''' </summary>
    <CXPropertyVar(PropertyName:="CategoryID")> Protected mlngCategoryID As Integer
    <CXPropertyVar(PropertyName:="Discontinued")> Protected mblnDiscontinued As Boolean
    <CXPropertyVar(PropertyName:="ProductID")> Protected mlngProductID As Integer
    ''' <summary>
    ''' String fields start as empty strings rather than Nothing, matching the NullValue("") on
    ''' their properties.
    ''' </summary>
    <CXPropertyVar(PropertyName:="ProductName")> Protected mstrProductName As String = ""
    <CXPropertyVar(PropertyName:="QuantityPerUnit")> Protected mstrQuantityPerUnit As String = ""
    <CXPropertyVar(PropertyName:="ReorderLevel")> Protected mintReorderLevel As Short
    <CXPropertyVar(PropertyName:="SupplierID")> Protected mlngSupplierID As Integer
    <CXPropertyVar(PropertyName:="UnitPrice")> Protected mcurUnitPrice As Decimal
    <CXPropertyVar(PropertyName:="UnitsInStock")> Protected mintUnitsInStock As Short
    <CXPropertyVar(PropertyName:="UnitsOnOrder")> Protected mintUnitsOnOrder As Short
    ''' <summary>
    ''' Written only through the protected ProductIDOLD___ property; ProductID itself has no setter
    ''' and never touches this field.
    ''' </summary>
    <CXPropertyVar(PropertyName:="ProductIDOLD___")> Protected mlngProductIDOLD___ As Integer
    ''' <summary>
    ''' The child collection is created empty with the object, so OrderDetails holds a collection
    ''' from the start, even before anything is loaded.
    ''' </summary>
    <CXPropertyVar(PropertyName:="OrderDetails")> Protected mcolOrderDetails As OrderDetails = OrderDetailsBase_.NewOrderDetails
    ''' <summary>
    ''' False until LoadOrderDetails has filled mcolOrderDetails; it stops later calls from
    ''' reloading unless a reset is requested.
    ''' </summary>
    Protected mblnOrderDetailsIsLoaded As Boolean

    ''' <summary>
    ''' Field initializers run before this body, so mcolOrderDetails already exists when the parent
    ''' pointers are set.
    ''' </summary>
    Protected Sub New()
        SetParentPointerForChildren()
    End Sub

#End Region
#Region "Properties"

    Protected Overridable Property ProductIDOLD___() As Integer
        Get
            Return mlngProductIDOLD___
        End Get
        Set(ByVal value As Integer)
            mlngProductIDOLD___ = value
        End Set
    End Property

#Region "Fields"

    <CXDBField(DBFieldName:="CategoryID", DataType:=3, Size:=4), _
        BusinessProperty("ID_cap_Product_CategoryID"), NullValue(0)> _
    Public Overridable Property CategoryID() As Integer
        Get
            ' When reading is refused the getter returns Nothing, which Visual Basic converts to 0
            ' for an Integer.
            If IsReadOK("CategoryID") Then Return mlngCategoryID Else Return Nothing
        End Get

        Set(ByVal value As Integer)
            ' When IsWriteOK refuses the property, the assignment is ignored without raising an
            ' exception.
            If IsWriteOK("CategoryID") Then
                Dim blnLookupValueOK As Boolean
                ' An unchanged value skips the lookup check, the rule checks and MarkDirty, so
                ' setting the same ID again does not make the object dirty.
                If Not Equals(mlngCategoryID, value) Then
                    mlngCategoryID = value
                    ' The lookup check runs only when a LookupObject is attached; without one
                    ' blnLookupValueOK stays False and the value is flagged invalid below.
                    If Not LookupObject Is Nothing Then
                        Dim objList As DataView = GetCategoryIDLookupList(CXLookupCallTypeConstants.ccCacheOnly)
                        If Not objList Is Nothing Then
                            Dim lngPos As Integer
                            With objList
                                ' DataView.Find searches on the current Sort key, so the view is
                                ' sorted on its first column, which the search treats as holding
                                ' the ID values.
                                .Sort = .Table.Columns(0).ColumnName
                                ' Example: if the first column holds IDs 1, 2 and 8, setting 8
                                ' finds a row index and clears the invalid flag, while setting 5
                                ' returns -1 and leaves blnLookupValueOK False.
                                lngPos = .Find(mlngCategoryID)
                                If (lngPos <> -1) Then
                                    blnLookupValueOK = True
                                    PropertyHasInvalidLookupValue("CategoryID", False)
                                End If
                                ' The sort is cleared after the search so the view is not left
                                ' ordered by this check.
                                .Sort() = String.Empty
                            End With
                        End If
                    End If
                    ' Both a missing row and a missing list end up here and mark the property as
                    ' holding an invalid lookup value.
                    If Not blnLookupValueOK Then
                        PropertyHasInvalidLookupValue("CategoryID", True)
                    End If
                    ' When mblnIgnoreCheckRules is set the rule checks are skipped, but the change
                    ' is still marked dirty.
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("CategoryID")
                    End If
                    MarkDirty("CategoryID")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other data properties this one has no NullValue attribute; otherwise it follows
    ''' the same write, compare, check and mark-dirty sequence.
    ''' </summary>
    <CXDBField(DBFieldName:="Discontinued", DataType:=11, Size:=2, Flags:=CType(2, CXDBFieldFlags)), _
        BusinessProperty("ID_cap_Product_Discontinued")> _
    Public Overridable Property Discontinued() As Boolean
        Get
            ' A refused read returns Nothing, which becomes False for a Boolean.
            If IsReadOK("Discontinued") Then Return mblnDiscontinued Else Return Nothing
        End Get

        Set(ByVal value As Boolean)
            If IsWriteOK("Discontinued") Then
                If Not Equals(mblnDiscontinued, value) Then
                    mblnDiscontinued = value
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("Discontinued")
                    End If
                    MarkDirty("Discontinued")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' There is no setter, so callers cannot change the key; mlngProductID changes only through
    ''' code that reaches the protected field.
    ''' </summary>
    <CXDBField(DBFieldName:="ProductID", DataType:=3, Size:=4, Flags:=CType(58, CXDBFieldFlags)), _
        BusinessProperty("ID_cap_Product_ProductID")> _
    Public Overridable ReadOnly Property ProductID() As Integer
        Get
            If IsReadOK("ProductID") Then Return mlngProductID Else Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Size 40 matches the 40-character MaxLength rule added in AddBusinessRules; the setter itself
    ''' does not cut or refuse longer text.
    ''' </summary>
    <CXDBField(DBFieldName:="ProductName", DataType:=202, Size:=40), _
        BusinessProperty("ID_cap_Product_ProductName"), NullValue("")> _
    Public Overridable Property ProductName() As String
        Get
            If IsReadOK("ProductName") Then Return mstrProductName Else Return Nothing
        End Get

        Set(ByVal value As String)
            If IsWriteOK("ProductName") Then
                If Not Equals(mstrProductName, value) Then
                    ' A longer name is still stored; the length limit shows up only as a broken
                    ' rule when CheckRules runs.
                    mstrProductName = value
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("ProductName")
                    End If
                    MarkDirty("ProductName")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Size 20 matches the QuantityPerUnit length rule registered in AddBusinessRules.
    ''' </summary>
    <CXDBField(DBFieldName:="QuantityPerUnit", DataType:=202, Size:=20), _
        BusinessProperty("ID_cap_Product_QuantityPerUnit"), NullValue("")> _
    Public Overridable Property QuantityPerUnit() As String
        Get
            If IsReadOK("QuantityPerUnit") Then Return mstrQuantityPerUnit Else Return Nothing
        End Get

        Set(ByVal value As String)
            If IsWriteOK("QuantityPerUnit") Then
                If Not Equals(mstrQuantityPerUnit, value) Then
                    mstrQuantityPerUnit = value
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("QuantityPerUnit")
                    End If
                    MarkDirty("QuantityPerUnit")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Short type limits values to -32768 through 32767; AddBusinessRules adds no further range
    ''' rule for this property.
    ''' </summary>
    <CXDBField(DBFieldName:="ReorderLevel", DataType:=2, Size:=2), _
        BusinessProperty("ID_cap_Product_ReorderLevel"), NullValue(0)> _
    Public Overridable Property ReorderLevel() As Short
        Get
            If IsReadOK("ReorderLevel") Then Return mintReorderLevel Else Return Nothing
        End Get

        Set(ByVal value As Short)
            If IsWriteOK("ReorderLevel") Then
                If Not Equals(mintReorderLevel, value) Then
                    mintReorderLevel = value
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("ReorderLevel")
                    End If
                    MarkDirty("ReorderLevel")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Repeats the CategoryID lookup validation, but checks the value against the supplier list.
    ''' </summary>
    <CXDBField(DBFieldName:="SupplierID", DataType:=3, Size:=4), _
        BusinessProperty("ID_cap_Product_SupplierID"), NullValue(0)> _
    Public Overridable Property SupplierID() As Integer
        Get
            If IsReadOK("SupplierID") Then Return mlngSupplierID Else Return Nothing
        End Get

        Set(ByVal value As Integer)
            If IsWriteOK("SupplierID") Then
                Dim blnLookupValueOK As Boolean
                If Not Equals(mlngSupplierID, value) Then
                    mlngSupplierID = value
                    If Not LookupObject Is Nothing Then
                        Dim objList As DataView = GetSupplierIDLookupList(CXLookupCallTypeConstants.ccCacheOnly)
                        If Not objList Is Nothing Then
                            Dim lngPos As Integer
                            With objList
                                .Sort = .Table.Columns(0).ColumnName
                                lngPos = .Find(mlngSupplierID)
                                If (lngPos <> -1) Then
                                    blnLookupValueOK = True
                                    PropertyHasInvalidLookupValue("SupplierID", False)
                                End If
                                .Sort() = String.Empty
                            End With
                        End If
                    End If
                    If Not blnLookupValueOK Then
                        PropertyHasInvalidLookupValue("SupplierID", True)
                    End If
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("SupplierID")
                    End If
                    MarkDirty("SupplierID")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Equals compares Decimal values, so changing 10 to 10.00 counts as unchanged and is not
    ''' marked dirty.
    ''' </summary>
    <CXDBField(DBFieldName:="UnitPrice", DataType:=6, Size:=8), _
        BusinessProperty("ID_cap_Product_UnitPrice"), NullValue(0)> _
    Public Overridable Property UnitPrice() As Decimal
        Get
            If IsReadOK("UnitPrice") Then Return mcurUnitPrice Else Return Nothing
        End Get

        Set(ByVal value As Decimal)
            If IsWriteOK("UnitPrice") Then
                If Not Equals(mcurUnitPrice, value) Then
                    mcurUnitPrice = value
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("UnitPrice")
                    End If
                    MarkDirty("UnitPrice")
                End If
            End If
        End Set
    End Property
    <CXDBField(DBFieldName:="UnitsInStock", DataType:=2, Size:=2), _
        BusinessProperty("ID_cap_Product_UnitsInStock"), NullValue(0)> _
    Public Overridable Property UnitsInStock() As Short
        Get
            If IsReadOK("UnitsInStock") Then Return mintUnitsInStock Else Return Nothing
        End Get

        Set(ByVal value As Short)
            If IsWriteOK("UnitsInStock") Then
                If Not Equals(mintUnitsInStock, value) Then
                    mintUnitsInStock = value
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("UnitsInStock")
                    End If
                    MarkDirty("UnitsInStock")
                End If
            End If
        End Set
    End Property
    <CXDBField(DBFieldName:="UnitsOnOrder", DataType:=2, Size:=2), _
        BusinessProperty("ID_cap_Product_UnitsOnOrder"), NullValue(0)> _
    Public Overridable Property UnitsOnOrder() As Short
        Get
            If IsReadOK("UnitsOnOrder") Then Return mintUnitsOnOrder Else Return Nothing
        End Get

        Set(ByVal value As Short)
            If IsWriteOK("UnitsOnOrder") Then
                If Not Equals(mintUnitsOnOrder, value) Then
                    mintUnitsOnOrder = value
                    If mblnIgnoreCheckRules = False Then
                        BrokenRules.CheckRules("UnitsOnOrder")
                    End If
                    MarkDirty("UnitsOnOrder")
                End If
            End If
        End Set
    End Property

#End Region
#Region "Collections"

    ''' <summary>
    ''' The link attribute pairs ProductID on both sides, tying each OrderDetail to this product by
    ''' that key.
    ''' </summary>
    <CXLinkProperty("ProductID", "ProductID"), _
        CXChildType(GetType(OrderDetail)), _
        BusinessProperty("ID_cap_OrderDetails")> _
    Public Overridable Property OrderDetails() As OrderDetails
        Get
            ' Returns whatever collection is currently held, which stays empty until
            ' LoadOrderDetails runs on a saved product.
            Return mcolOrderDetails
        End Get
        Set(ByVal Value As OrderDetails)
            mcolOrderDetails = Value
            ' Re-runs the parent-pointer setup so that it covers the collection just assigned.
            SetParentPointerForChildren()
        End Set
    End Property

    Public Overridable Sub LoadOrderDetails(Optional ByVal blnReset As Boolean = False)
        ' A new product has nothing stored to load, so its collection is left as it is.
        If Not Me.IsNew Then
            ' Example: the first call loads, a second call returns at once, and
            ' LoadOrderDetails(True) discards the current collection, with any unsaved changes in
            ' it, and loads again.
            If Not OrderDetailsIsLoaded Or blnReset Then
                ' Assigned through the property rather than the field, so parent pointers are set
                ' on the fresh collection before it is filled.
                Me.OrderDetails = OrderDetailsBase_.NewOrderDetails
                ' Children are loaded by the collection type's name at level 0, whatever level was
                ' used to fetch this product.
                Me.LoadRelatedChildren(GetType(OrderDetails).Name, 0)
                ' Set only after loading returns; if LoadRelatedChildren throws, the next call
                ' tries again.
                OrderDetailsIsLoaded = True
            End If
        End If
    End Sub

    Protected Overridable Property OrderDetailsIsLoaded() As Boolean
        Get
            Return mblnOrderDetailsIsLoaded
        End Get
        Set(ByVal Value As Boolean)
            mblnOrderDetailsIsLoaded = Value
        End Set
    End Property

#End Region
#End Region
#Region "Base functionality"

    ''' <summary>
    ''' Tells the base class that lists of products are held in a Products collection.
    ''' </summary>
    Public Overrides ReadOnly Property BusinessCollectionType() As System.Type
        Get
            Return GetType(Products)
        End Get
    End Property

    ''' <summary>
    ''' The criteria carry the Product type, the load level and a name/value pair naming ProductID
    ''' as the key to match.
    ''' </summary>
    Public Shared Function Fetch(ByVal vProductID As Integer, Optional ByVal nLevel As Integer = 0) As Product
        Return DirectCast(DataPortal.Fetch(New Criteria(GetType(Product), nLevel, _
        New Object() {"ProductID", vProductID})), Product)
    End Function

    ''' <summary>
    ''' Performs the same data-portal fetch as Fetch, with identical criteria.
    ''' </summary>
    Public Shared Function Load(ByVal vProductID As Integer, Optional ByVal nLevel As Integer = 0) As Product
        Dim objBO As Product = DirectCast(DataPortal.Fetch(New Criteria(GetType(Product), nLevel, _
        New Object() {"ProductID", vProductID})), Product)
        Return objBO
    End Function

    ''' <summary>
    ''' Filter, object and where-clause loads all hand off to the matching overload of
    ''' ProductsBase_.Fetch.
    ''' </summary>
    Public Shared Function LoadList(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Products
        Return ProductsBase_.Fetch(_Filters, nLevel)
    End Function
    Public Shared Function LoadListFromObj(ByVal obj As Product, Optional ByVal nLevel As Integer = 0) As Products
        Return ProductsBase_.Fetch(obj, nLevel)
    End Function
    ''' <summary>
    ''' Deletes by key through the data portal without loading the product first.
    ''' </summary>
    Public Shared Sub Delete(ByVal vProductID As Integer, Optional ByVal nLevel As Integer = 0)
        DataPortal.Delete(New Criteria(GetType(Product), nLevel, New Object() {"ProductID", vProductID}))
    End Sub

    Public Shared Function NewProduct() As Product
        ' Passes level 0 and an empty key array, since a new product has no key values yet.
        Return DirectCast(DataPortal.Create(New Criteria(GetType(Product), 0, New Object() {})), Product)
    End Function
    
    'Load() from clause
    Public Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Products
        ' The where clause text is passed on unchanged.
        Return ProductsBase_.Fetch(strWhereClause, nLevel)
    End Function

#End Region
#Region "Validation Rules"

    Protected Overrides Sub AddBusinessRules()
        ' Base rules are registered first, and the length rules below are added on top of them.
        MyBase.AddBusinessRules()
        
        Dim _objRuleTarget As CSLA.BrokenRules = BrokenRules
        
        ' Rules registered below run against this object as their target.
        _objRuleTarget.SetTargetObject(Me)
        'Add field based rule for : ProductName
        _objRuleTarget.AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "ProductName", New MaxLengthArgs("ProductName", 40))
        'Add field based rule for : QuantityPerUnit
        _objRuleTarget.AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "QuantityPerUnit", New MaxLengthArgs("QuantityPerUnit", 20))
        
        If Not mblnIgnoreCheckRules Then
            ' All rules are checked once right after registration, so a product starts with its
            ' broken-rule state already worked out unless checks are suppressed.
            _objRuleTarget.CheckRules()
        End If
        _objRuleTarget = Nothing
    End Sub

    Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
        Get
            ' String resources for this object come from the shared resource manager held in
            ' mGlobal.
            Return mGlobal.gResourceManager
        End Get
    End Property

    Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As PropertyDescriptor) As BusinessPropertyBaseDescriptor
        ' Every property descriptor the base class builds is wrapped in a
        ' BusinessPropertyDescriptor.
        Return New BusinessPropertyDescriptor(oProp)
    End Function

#End Region
#Region "Lookup List Methods"


    ''' <summary>
    ''' Uses the attached LookupObject if there is one, otherwise a fresh Lookup, then asks
    ''' GetPropertyLookupList for "GetCategoriesList" on behalf of CategoryID.
    ''' </summary>
    Public Overridable Function GetCategoryIDLookupList(Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.ccCache) As DataView
        Dim objLookupList As LookupBase
        If LookupObject Is Nothing Then
            objLookupList = New Lookup
        Else
            objLookupList = LookupObject
        End If
        Return GetPropertyLookupList(objLookupList, "GetCategoriesList", "CategoryID", callType)
    End Function
    ''' <summary>
    ''' Works like the category list but asks for "GetSupplierList" on behalf of SupplierID.
    ''' </summary>
    Public Overridable Function GetSupplierIDLookupList(Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.ccCache) As DataView
        Dim objLookupList As LookupBase
        If LookupObject Is Nothing Then
            objLookupList = New Lookup
        Else
            objLookupList = LookupObject
        End If
        Return GetPropertyLookupList(objLookupList, "GetSupplierList", "SupplierID", callType)
    End Function
#End Region
End Class
