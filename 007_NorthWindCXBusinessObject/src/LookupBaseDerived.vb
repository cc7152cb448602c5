Option Explicit On
Option Infer Off
Imports NorthWindCX
Imports System.Data.SqlClient
Imports VelreLor.BusinessObject
Imports CSLA.Data.SafeDataReader
Imports VelreLor.BusinessObject.CustomAttribute


''' <summary>
''' Each lookup pairs three members: a protected DataSet field, a clause property that returns
''' SQL, and a public function. The field's CXPropertyVar attribute and the function's RunLookup
''' call both name the clause property as a string literal. The compiler checks neither string,
''' so renaming a clause property means editing both by hand. Every function is Overridable and
''' every clause property is Protected Overridable, so a subclass can change the SQL without
''' touching the public functions.
''' </summary>
<Serializable()> _
Public Class LookupBaseDerived
    Inherits LookupBase

#Region "Business Methods"
    ' Return the List of Categories
    <CXPropertyVar(PropertyName:="GetCategoriesListSQLClause")> _
    Protected mobjDSGetCategoriesList As DataSet
    ''' <summary>
    ''' The aliases become the column headings "Category #" and "Product Category". The vbTab
    ''' characters are only whitespace inside the SQL text.
    ''' </summary>
    Protected Overridable ReadOnly Property GetCategoriesListSQLClause() As String
        Get
            ' Notice that there is no WHERE clause.  This will grab all of the categories
            Return "SELECT CategoryID AS [Category #],   " & _
                            vbTab & "CategoryName AS [Product Category]   " & _
                            vbTab & "FROM Categories ORDER BY CategoryName"
        End Get
    End Property
    ''' <summary>
    ''' CommandType.Text is passed because the clause is plain SQL and not a stored procedure
    ''' name. The call type and parameter values are forwarded unchanged.
    ''' </summary>
    Public Overridable Function GetCategoriesList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        Return MyBase.RunLookup("GetCategoriesListSQLClause", intCallType, CommandType.Text, prmValues)
    End Function

    ''' <summary>
    ''' Paired by its attribute with GetProductListSQLClause.
    ''' </summary>
    <CXPropertyVar(PropertyName:="GetProductListSQLClause")> _
    Protected mobjDSGetProductList As DataSet
    ''' <summary>
    ''' Both the ID and the name are returned, aliased as "Product #" and "Product NAME", and
    ''' rows are sorted by name.
    ''' </summary>
    Protected Overridable ReadOnly Property GetProductListSQLClause() As String
        Get
            ' For testing we show the ProductID as well as the ProductName
            Return "SELECT ProductID AS [Product #], " & _
                            " ProductName AS [Product NAME] " & _
                            " FROM Products ORDER BY ProductName"
        End Get
    End Property
    ''' <summary>
    ''' Follows the same RunLookup pattern as GetCategoriesList, pointing at the product clause.
    ''' </summary>
    Public Overridable Function GetProductList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        Return MyBase.RunLookup("GetProductListSQLClause", intCallType, CommandType.Text, prmValues)

    End Function

    ' Return the List of Employees
    <CXPropertyVar(PropertyName:="GetEmployeeListSQLClause")> _
    Protected mobjDSGetEmployeeList As DataSet
    ''' <summary>
    ''' In the VB literal each doubled quote becomes one quote character in the SQL text. The
    ''' same name expression is repeated in ORDER BY, so rows sort in the order the names are
    ''' displayed.
    ''' </summary>
    Protected Overridable ReadOnly Property GetEmployeeListSQLClause() As String
        Get
            ' Notice that there is no WHERE clause.  This will grab all of the Employees
            Return "SELECT EmployeeID AS [Employee ID], " & _
                            "    LastName & "", "" & FirstName AS [Employee NAME] " & _
                            "  FROM Employees ORDER BY LastName & "", "" & FirstName"
        End Get
    End Property
    ''' <summary>
    ''' Forwards to RunLookup with the employee clause and passes the caller's arguments through
    ''' unchanged.
    ''' </summary>
    Public Overridable Function GetEmployeeList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        Return MyBase.RunLookup("GetEmployeeListSQLClause", intCallType, CommandType.Text, prmValues)

    End Function
    ' Return the List of Customers
    <CXPropertyVar(PropertyName:="GetCustomerListSQLClause")> _
    Protected mobjDSGetCustomerList As DataSet
    ''' <summary>
    ''' Returns every customer, keyed by CustomerID and labelled by CompanyName.
    ''' </summary>
    Protected Overridable ReadOnly Property GetCustomerListSQLClause() As String
        Get
            ' Notice that there is no WHERE clause.  This will grab all of the Customers
            Return "SELECT CustomerID AS [Customer #], " & _
                            " CompanyName AS [Customer NAME] " & _
                            " FROM Customers ORDER BY CompanyName"
        End Get
    End Property
    ''' <summary>
    ''' Forwards to RunLookup with the customer clause.
    ''' </summary>
    Public Overridable Function GetCustomerList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        Return MyBase.RunLookup("GetCustomerListSQLClause", intCallType, CommandType.Text, prmValues)

    End Function
    ' Return the List of Suppliers
    <CXPropertyVar(PropertyName:="GetSupplierListSQLClause")> _
    Protected mobjDSGetSupplierList As DataSet
    ''' <summary>
    ''' As with categories, the vbTab characters are only spacing inside the query text.
    ''' </summary>
    Protected Overridable ReadOnly Property GetSupplierListSQLClause() As String
        Get
            ' Notice that there is no WHERE clause.  This will grab all of the Suppliers
            Return "SELECT SupplierID AS [Supplier #],  " & _
                            vbTab & "CompanyName AS [Supplier NAME]   " & _
                            vbTab & "FROM Suppliers ORDER BY CompanyName"
        End Get
    End Property
    ''' <summary>
    ''' Forwards to RunLookup with the supplier clause.
    ''' </summary>
    Public Overridable Function GetSupplierList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        Return MyBase.RunLookup("GetSupplierListSQLClause", intCallType, CommandType.Text, prmValues)

    End Function
    ' Return the List of Shippers
    <CXPropertyVar(PropertyName:="GetShipperListSQLClause")> _
    Protected mobjDSGetShipperList As DataSet
    ''' <summary>
    ''' "Shipper" is a single word, so unlike the other aliases it needs no brackets.
    ''' </summary>
    Protected Overridable ReadOnly Property GetShipperListSQLClause() As String
        Get
            ' Notice that there is no WHERE clause.  This will grab all of the Shippers
            Return "SELECT ShipperID AS [Shipper #], " & _
                            " CompanyName AS Shipper " & _
                            " FROM Shippers ORDER BY CompanyName"
        End Get
    End Property
    ''' <summary>
    ''' Forwards to RunLookup with the shipper clause.
    ''' </summary>
    Public Overridable Function GetShipperList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        Return MyBase.RunLookup("GetShipperListSQLClause", intCallType, CommandType.Text, prmValues)

    End Function
    ' Return the List of Colors
    <CXPropertyVar(PropertyName:="GetColorListSQLClause")> _
    Protected mobjDSGetColorList As DataSet
    ''' <summary>
    ''' Unlike the other lookups, no SQL is run: the list is built in memory on the first call
    ''' and stored in mobjDSGetColorList. intCallType and prmValues are ignored. Every later
    ''' call returns the same DataSet instance, so a caller that changes its rows changes what
    ''' later callers see.
    ''' </summary>
    Public Overridable Function GetColorList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        ' NOTICE: We only call BuildStaticTable once since it only needs to be done once.
        If mobjDSGetColorList Is Nothing Then
            ' The code below writes Item(0) and Item(1), so the table returned by
            ' BuildStaticTable must have at least two columns.
            Dim dtData As DataTable = BuildStaticTable("GetColorList", "System.String")
            Dim drRow As DataRow
            ' Created only on the first call; its being Nothing is the signal to build the
            ' list.
            mobjDSGetColorList = New DataSet()
            ' Regardless of CallType, we add the Items that we need.
            drRow = dtData.NewRow
            ' Column 0 holds a fixed English key. Column 1 holds the caption taken from the
            ' shared resource manager, so the text shown can differ by culture while the key
            ' stays the same.
            With drRow
                .Item(0) = "Red"
                .Item(1) = gResourceManager.GetObject("ID_cap_GetColorList_Red_res")
            End With
            ' Rows are never sorted, so the order of these Add calls is the list order: Red,
            ' Green, Blue, Purple.
            dtData.Rows.Add(drRow)

            ' The same two-column pattern repeats for each colour, and NewRow is called again
            ' so each colour gets its own row object.
            drRow = dtData.NewRow
            With drRow
                .Item(0) = "Green"
                .Item(1) = gResourceManager.GetObject("ID_cap_GetColorList_Green_res")
            End With
            dtData.Rows.Add(drRow)

            drRow = dtData.NewRow
            With drRow
                .Item(0) = "Blue"
                .Item(1) = gResourceManager.GetObject("ID_cap_GetColorList_Blue_res")
            End With
            dtData.Rows.Add(drRow)

            drRow = dtData.NewRow
            With drRow
                .Item(0) = "Purple"
                .Item(1) = gResourceManager.GetObject("ID_cap_GetColorList_Purple_res")
            End With
            dtData.Rows.Add(drRow)


            ' The table is attached only after all four rows are filled, so the cached DataSet
            ' always holds exactly one complete table.
            mobjDSGetColorList.Tables.Add(dtData)
        End If
        ' Returns the cached DataSet whether it was just built or built on an earlier call.
        Return mobjDSGetColorList

    End Function

    ' This is used by each of the Base Object to get the List of available Employees
    <CXPropertyVar(PropertyName:="Order_GetEmployeeIDEmployeesListSQLClause")> _
    Protected mobjDSOrderEmployeeIDEmployeesList As DataSet

    ''' <summary>
    ''' Returns the key column and the display columns under their real names, with no aliases,
    ''' ordered by FirstName.
    ''' </summary>
    Protected Overridable ReadOnly Property Order_GetEmployeeIDEmployeesListSQLClause() As String
        Get
            ' Properties that are collections should have a ListProperty to determine the 
            '   SubClass type of the collection.  The List will return this Object
            ' Since the Employees Object (class) is a collection, we use a Lookup Declare Routine
            '   to return the Employees Object Type.
            ' In the Lookup Declare Routine, we not only need the PK, but the DisplayMembers
            '   as well.  Notice the field names cannot have aliases named.
            Return "Select EmployeeID,FirstName,LastName FROM Employees ORDER BY FirstName"
        End Get
    End Property
    '*************************************************************************************************************************************
    'New Sub for GetEmployeesList: following overloading methods are automatically generated
    '*************************************************************************************************************************************
    Public Overridable Function Order_GetEmployeeIDEmployeesList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        ' Same RunLookup pattern, using the Order employee clause.
        Return MyBase.RunLookup("Order_GetEmployeeIDEmployeesListSQLClause", intCallType, CommandType.Text, prmValues)
    End Function

#Region "Order_GetShipViaShippersListSQLClause"
    '*************************************************************************************************************************************
    ' This is used by each of the Base Object to get the List of available Shippers
    '*************************************************************************************************************************************
    <CXPropertyVar(PropertyName:="Order_GetShipViaShippersListSQLClause")> _
    Protected mobjDSOrderShipViaShippersList As DataSet

    Protected Overridable ReadOnly Property Order_GetShipViaShippersListSQLClause() As String
        Get
            ' The columns keep their real names, ShipperID and CompanyName, with no aliases,
            ' like the Order employee clause.
            Return "Select ShipperID,CompanyName FROM Shippers ORDER BY CompanyName"
        End Get
    End Property

    '*************************************************************************************************************************************
    'New Sub for GetShipViasList: following overloading methods are automatically generated
    '*************************************************************************************************************************************
    Public Overridable Function Order_GetShipViaShippersList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        ' Forwards to RunLookup with the Order shipper clause.
        Return MyBase.RunLookup("Order_GetShipViaShippersListSQLClause", intCallType, CommandType.Text, prmValues)
    End Function

    '*************************************************************************************************************************************
    ' This is used by each of the Base Object to get the List of available Products
    '*************************************************************************************************************************************
#End Region
    ''' <summary>
    ''' Paired by its attribute with the OrderDetail product clause below.
    ''' </summary>
    <CXPropertyVar(PropertyName:="OrderDetail_GetProductIDProductsListSQLClause")> _
    Protected mobjDSOrderDetailProductIDProductsList As DataSet

    Protected Overridable ReadOnly Property OrderDetail_GetProductIDProductsListSQLClause() As String
        Get
            ' Returns only the key and the name, without aliases, sorted by ProductName.
            Return "Select ProductID,ProductName FROM Products ORDER BY ProductName"
        End Get
    End Property

    Public Overridable Function OrderDetail_GetProductIDProductsList(ByVal intCallType As CXLookupCallTypeConstants, ByVal prmValues() As Object) As DataSet
        ' Forwards to RunLookup with the OrderDetail product clause.
        Return MyBase.RunLookup("OrderDetail_GetProductIDProductsListSQLClause", intCallType, CommandType.Text, prmValues)
    End Function

#End Region

End Class
