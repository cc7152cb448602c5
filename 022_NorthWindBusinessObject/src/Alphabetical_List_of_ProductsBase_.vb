Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports VelreLor.BusinessObject
Imports BO = VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports CSLA
Imports CSLA.Server
Imports VelreLor.BusinessObject.Filters

Namespace NorthWind.BusinessObject
  ''' <summary>
  ''' Base for one read-only product row, mapped by CXDBTableAttribute to the [Alphabetical List of
  ''' Products] select source. Each column has a protected m-prefixed field, tagged with its
  ''' property name, and a read-only property whose CXDBFieldAttribute gives the column name, ADO
  ''' type and size. Every getter passes its own property name to the inherited IsReadOK before it
  ''' returns the field. Shared factory methods create or fetch single rows through the CSLA data
  ''' portal. List loads are forwarded to the Alphabetical_List_of_Productses collection.
  ''' </summary>
  <Serializable(), _
   CXDBTableAttribute(TableName:="[Alphabetical List of Products]", SelectFromClause:="[Alphabetical List of Products] ")> _
  Public MustInherit Class Alphabetical_List_of_ProductsBase_
    Inherits VelreLor.BusinessObject.ReadOnlyBaseDerived

#Region " Constructor(s) and Destructor(s) "

    ' Constructor for this class
    Protected Sub New()
    End Sub

#End Region

#Region " Business Property "
    ' For each field, create property that return value of ReadOnly field
    ' Note that there is 3 sets of code that each property has
    ' Code #1: Define current VALUE of the field (mlngProductID, etc.). Declared VALUE have m as prefix
    ' Code #2: Declare PROPERTY (ProductID, etc.) of this class
    ' Code #3: Each PROPERTY checks that its VALUE may be read before returning it

    '<---- Code #1.Start define current VALUE of the field. Declared VALUE has "m" as prefix, (eg:m<Property name>), if necessary ---->
    <CXPropertyVarAttribute(PropertyName:="ProductID")> Protected mlngProductID As Integer
    ''' <summary>
    ''' String fields start as "" rather than Nothing, matching the "" in the NullValueAttribute on
    ''' ProductName, QuantityPerUnit and CategoryName.
    ''' </summary>
    <CXPropertyVarAttribute(PropertyName:="ProductName")> Protected mstrProductName As String = ""
    ''' <summary>
    ''' The PropertyName text in each tag must equal the property it backs; the numeric fields with
    ''' no initializer start at 0.
    ''' </summary>
    <CXPropertyVarAttribute(PropertyName:="SupplierID")> Protected mlngSupplierID As Integer
    <CXPropertyVarAttribute(PropertyName:="CategoryID")> Protected mlngCategoryID As Integer
    <CXPropertyVarAttribute(PropertyName:="QuantityPerUnit")> Protected mstrQuantityPerUnit As String = ""
    ''' <summary>
    ''' Decimal backs the 8-byte adCurrency column of UnitPrice.
    ''' </summary>
    <CXPropertyVarAttribute(PropertyName:="UnitPrice")> Protected mcurUnitPrice As Decimal
    ''' <summary>
    ''' Short matches the 2-byte adSmallInt columns of UnitsInStock, UnitsOnOrder and ReorderLevel,
    ''' so values outside -32768 to 32767 cannot be held.
    ''' </summary>
    <CXPropertyVarAttribute(PropertyName:="UnitsInStock")> Protected mintUnitsInStock As Short
    <CXPropertyVarAttribute(PropertyName:="UnitsOnOrder")> Protected mintUnitsOnOrder As Short
    <CXPropertyVarAttribute(PropertyName:="ReorderLevel")> Protected mintReorderLevel As Short
    ''' <summary>
    ''' ProductID and Discontinued are the only properties without a NullValueAttribute; this field
    ''' starts as False.
    ''' </summary>
    <CXPropertyVarAttribute(PropertyName:="Discontinued")> Protected mblnDiscontinued As Boolean
    ''' <summary>
    ''' CategoryName comes from the same select source as the product columns, next to CategoryID.
    ''' </summary>
    <CXPropertyVarAttribute(PropertyName:="CategoryName")> Protected mstrCategoryName As String = ""
    '<---- Code #1.End define current VALUE of the field. ---->

    '<---- Code #2.Start declare PROPERTY of this class ---->
    ' Read property for VALUE mlngProductID:
    <BusinessProperty("ID_cap_Alphabetical_List_of_Products_ProductID"), _
     CXDBFieldAttribute(DBFieldName:="ProductID", DataType:=ADODB.DataTypeEnum.adInteger, Size:=4, _
    Flags:=(CXDBFieldFlags.ReadOnly Or CXDBFieldFlags.PrimaryKey Or CXDBFieldFlags.Identity))> _
    Public Overridable ReadOnly Property ProductID() As Integer
      Get
        ' The literal passed to IsReadOK must stay equal to the property name and to the
        ' PropertyName tag on mlngProductID.
        Dim bValueValid As Boolean
        '<---- Code #3.Start mark this VALUE is valid, ready to be read ---->

        bValueValid = IsReadOK("ProductID")

        ' If the check fails, the getter reaches End Get without a Return, so VB gives the type's
        ' default: 0 here, Nothing for the String properties and False for Discontinued.
        If bValueValid Then
          ' ProductID is the only column flagged PrimaryKey and Identity, and it is also flagged
          ' ReadOnly in its CXDBFieldAttribute.
          Return mlngProductID
        End If
      End Get
    End Property

    ' Read property for VALUE mstrProductName:
    <BusinessProperty("ID_cap_Alphabetical_List_of_Products_ProductName"), NullValueAttribute(""), _
     CXDBFieldAttribute(DBFieldName:="ProductName", DataType:=ADODB.DataTypeEnum.adVarWChar, Size:=40)> _
    Public Overridable ReadOnly Property ProductName() As String
      Get
        Dim bValueValid As Boolean
        '<---- Code #3.Start mark this VALUE is valid, ready to be read ---->

        bValueValid = IsReadOK("ProductName")

        ' ProductName maps to an adVarWChar column of size 40, and this getter does not check the
        ' length.
        If bValueValid Then
          Return mstrProductName
        End If
      End Get
    End Property

    ' Read property for VALUE mlngSupplierID:
    <BusinessProperty("ID_cap_Alphabetical_List_of_Products_SupplierID"), NullValueAttribute(0), _
     CXDBFieldAttribute(DBFieldName:="SupplierID", DataType:=ADODB.DataTypeEnum.adInteger, Size:=4)> _
    Public Overridable ReadOnly Property SupplierID() As Integer
      Get
        Dim bValueValid As Boolean


        bValueValid = IsReadOK("SupplierID")

        If bValueValid Then
          Return mlngSupplierID
        End If
      End Get
    End Property
    ' Read property for VALUE mlngCategoryID:
    <BusinessProperty("ID_cap_Alphabetical_List_of_Products_CategoryID"), _
     CXDBFieldAttribute(DBFieldName:="CategoryID", DataType:=ADODB.DataTypeEnum.adInteger, Size:=4), _
     NullValueAttribute(0)> _
    Public Overridable ReadOnly Property CategoryID() As Integer
      Get
        Dim bValueValid As Boolean
        '<---- Code #3.Start mark this VALUE is valid, ready to be read ---->

        bValueValid = IsReadOK("CategoryID")

        If bValueValid Then
          Return mlngCategoryID
        End If
      End Get
    End Property


    ' Read property for VALUE mstrQuantityPerUnit:
    <CXDBFieldAttribute(DBFieldName:="QuantityPerUnit", DataType:=ADODB.DataTypeEnum.adVarWChar, Size:=20), _
    BusinessProperty("ID_cap_Alphabetical_List_of_Products_QuantityPerUnit"), _
    NullValueAttribute("")> _
    Public Overridable ReadOnly Property QuantityPerUnit() As String
      Get
        Dim bValueValid As Boolean
        '<---- Code #3.Start mark this VALUE is valid, ready to be read ---->

        bValueValid = IsReadOK("QuantityPerUnit")

        If bValueValid Then
          Return mstrQuantityPerUnit
        End If
      End Get
    End Property

    ' Read property for VALUE mcurUnitPrice:
    <CXDBFieldAttribute(DBFieldName:="UnitPrice", DataType:=ADODB.DataTypeEnum.adCurrency, Size:=8), _
    BusinessProperty("ID_cap_Alphabetical_List_of_Products_UnitPrice"), _
    NullValueAttribute(0)> _
    Public Overridable ReadOnly Property UnitPrice() As Decimal
      Get
        Dim bValueValid As Boolean


        bValueValid = IsReadOK("UnitPrice")

        ' Worked case: if IsReadOK("UnitPrice") is False, the getter yields 0D, the same as a
        ' stored price of 0 and the NullValueAttribute(0) value, so the return value alone cannot
        ' tell them apart.
        If bValueValid Then
          Return mcurUnitPrice
        End If
      End Get
    End Property

    ' Read property for VALUE mintUnitsInStock:
    <NullValueAttribute(0), _
    BusinessProperty("ID_cap_Alphabetical_List_of_Products_UnitsInStock"), _
    CXDBFieldAttribute(DBFieldName:="UnitsInStock", DataType:=ADODB.DataTypeEnum.adSmallInt, Size:=2)> _
    Public Overridable ReadOnly Property UnitsInStock() As Short
      Get
        Dim bValueValid As Boolean


        bValueValid = IsReadOK("UnitsInStock")

        If bValueValid Then
          Return mintUnitsInStock
        End If
      End Get
    End Property

    ' Read property for VALUE mintUnitsOnOrder:
    <CXDBFieldAttribute(DBFieldName:="UnitsOnOrder", DataType:=ADODB.DataTypeEnum.adSmallInt, Size:=2), _
    BusinessProperty("ID_cap_Alphabetical_List_of_Products_UnitsOnOrder"), _
    NullValueAttribute(0)> _
    Public Overridable ReadOnly Property UnitsOnOrder() As Short
      Get
        Dim bValueValid As Boolean


        bValueValid = IsReadOK("UnitsOnOrder")

        If bValueValid Then
          Return mintUnitsOnOrder
        End If
      End Get
    End Property

    ' Read property for VALUE mintReorderLevel:
    <CXDBFieldAttribute(DBFieldName:="ReorderLevel", DataType:=ADODB.DataTypeEnum.adSmallInt, Size:=2), _
    NullValueAttribute(0), _
    BusinessProperty("ID_cap_Alphabetical_List_of_Products_ReorderLevel")> _
    Public Overridable ReadOnly Property ReorderLevel() As Short
      Get
        Dim bValueValid As Boolean


        bValueValid = IsReadOK("ReorderLevel")

        If bValueValid Then
          Return mintReorderLevel
        End If
      End Get
    End Property

    ' Read property for VALUE mblnDiscontinued:
    <BusinessProperty("ID_cap_Alphabetical_List_of_Products_Discontinued"), _
    CXDBFieldAttribute(DBFieldName:="Discontinued", DataType:=ADODB.DataTypeEnum.adBoolean, Size:=2, _
    Flags:=CXDBFieldFlags.NonUpdateable)> _
    Public Overridable ReadOnly Property Discontinued() As Boolean
      Get
        Dim bValueValid As Boolean
        '<---- Code #3.Start mark this VALUE is valid, ready to be read ---->

        bValueValid = IsReadOK("Discontinued")

        ' The Discontinued column is flagged NonUpdateable with an adBoolean size of 2; a failed
        ' read check returns False, the same as a product that is not discontinued.
        If bValueValid Then
          Return mblnDiscontinued
        End If
      End Get
    End Property

    <CXDBFieldAttribute(DBFieldName:="CategoryName", DataType:=ADODB.DataTypeEnum.adVarWChar, Size:=15), _
    NullValueAttribute(""), _
    BusinessProperty("ID_cap_Alphabetical_List_of_Products_CategoryName")> _
    Public Overridable ReadOnly Property CategoryName() As String
      Get
        ' CategoryName maps to an adVarWChar column of size 15, and its failed read check returns
        ' Nothing rather than the "" default.
        Dim bValueValid As Boolean
        '<---- Code #3.Start mark this VALUE is valid, ready to be read ---->

        bValueValid = IsReadOK("CategoryName")

        If bValueValid Then
          Return mstrCategoryName
        End If
      End Get
    End Property


#End Region

#Region " Business Methods "

#End Region

#Region " Data Access "

#Region " Common Data Access "

    Public Overrides ReadOnly Property BusinessCollectionType() As System.Type
      Get
        ' Pairs with BusinessType on the collection, so each type names the other.
        Return GetType(Alphabetical_List_of_Productses)
      End Get
    End Property
#End Region

#Region " Object Factory Methods "
    ' Fetch an existing object
    Public Shared Function Fetch(Optional ByVal nLevel As Integer = 0) As Alphabetical_List_of_Products
      ' The criteria carry only the item type and nLevel, with no key value; the Object from the
      ' portal is cast back to the item type.
      Return CType(CSLA.DataPortal.Fetch(New Criteria(GetType(Alphabetical_List_of_Products), nLevel)), Alphabetical_List_of_Products)
    End Function


    ' Load an existing object
    Public Shared Function Load(Optional ByVal nLevel As Integer = 0) As Alphabetical_List_of_Products
      ' Makes the same data-portal call, with the same criteria, as Fetch.
      Return CType(CSLA.DataPortal.Fetch(New Criteria(GetType(Alphabetical_List_of_Products), nLevel)), Alphabetical_List_of_Products)
    End Function

    Public Shared Function LoadList(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Integer = 0) As Alphabetical_List_of_Productses
      ' Forwards to the collection's filter-based Fetch, so the item class and the collection load
      ' lists the same way.
      Return Alphabetical_List_of_Productses.Fetch(_Filters, nLevel)
    End Function

    ' Create a new object
    Public Shared Function NewAlphabetical_List_of_Products() As Alphabetical_List_of_Products
      ' Uses DataPortal.Create instead of Fetch, with nLevel fixed at 0.
      Return CType(CSLA.DataPortal.Create(New Criteria(GetType(Alphabetical_List_of_Products), 0)), Alphabetical_List_of_Products)
    End Function

    Public Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Alphabetical_List_of_Productses
      ' The where clause text is passed to the collection's Fetch unchanged.
      Return Alphabetical_List_of_Productses.Fetch(strWhereClause, nLevel)
    End Function

#End Region

#End Region

    Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
      Get
        ' Every instance returns the one module-level manager from mGlobal, so the ID_cap_ keys on
        ' the BusinessProperty attributes resolve against the resource table that holds the
        ' captions.
        Return gResourceManager
      End Get
    End Property
  End Class

End Namespace
