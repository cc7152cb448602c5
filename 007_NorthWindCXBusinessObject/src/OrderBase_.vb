Option Explicit On

Imports NorthWindCX.mGlobal
Imports CSLA
Imports System.ComponentModel
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute

'Begin Custom Attributes
<CXDBTable(TableName:="Orders", SelectFromClause:="(Orders  LEFT JOIN Employees AS Employees_EmployeeID  ON Orders.EmployeeID = Employees_EmployeeID.EmployeeID) LEFT JOIN Shippers AS Shippers_ShipVia  ON Orders.ShipVia = Shippers_ShipVia.ShipperID")> _
<Serializable()> _
Public MustInherit Class OrderBase_
    Inherits BusinessBaseDerived


    ''' <summary>
    ''' EmployeeID holds the foreign key. The EmployeeID setter fills FirstName and LastName
    ''' from a lookup, so these three fields change together.
    ''' </summary>
    <CXPropertyVar(PropertyName:="EmployeeID")> _
    Protected mlngEmployeeID As Int32
    ''' <summary>
    ''' Filled only by the EmployeeID setter or by loading. The read-only FirstName property
    ''' exposes it, and it starts empty rather than Nothing.
    ''' </summary>
    <CXPropertyVar(PropertyName:="FirstName")> _
    Protected mstrFirstName As String = ""
    <CXPropertyVar(PropertyName:="LastName")> _
    Protected mstrLastName As String = ""
    ''' <summary>
    ''' The SmartDate fields store dates as text-backed values. An empty Text means no date, and
    ''' the Object-typed date properties turn that into DBNull.
    ''' </summary>
    <CXPropertyVar(PropertyName:="OrderDate")> _
    Protected mdtmOrderDate As New SmartDate
    <CXPropertyVar(PropertyName:="RequiredDate")> _
    Protected mdtmRequiredDate As New SmartDate
    <CXPropertyVar(PropertyName:="ShipCity")> _
    Protected mstrShipCity As String = ""
    <CXPropertyVar(PropertyName:="ShipName")> _
    Protected mstrShipName As String = ""
    ''' <summary>
    ''' ShipVia holds the shipper key. Its setter fills mstrShipperName from the lookup list or
    ''' from the Shippers table.
    ''' </summary>
    <CXPropertyVar(PropertyName:="ShipVia")> _
    Protected mlngShipVia As Int32
    <CXPropertyVar(PropertyName:="ShipperName")> _
    Protected mstrShipperName As String = ""
    ''' <summary>
    ''' No setter writes this field, so it changes only when the object is loaded or when
    ''' derived code assigns it directly.
    ''' </summary>
    <CXPropertyVar(PropertyName:="ShipRegion")> _
    Protected mstrShipRegion As String = ""
    ''' <summary>
    ''' The primary key, marked auto-increment in the OrderID attribute. No public setter
    ''' exists, so the value comes from loading or saving.
    ''' </summary>
    <CXPropertyVar(PropertyName:="OrderID")> _
    Protected mlngOrderID As Int32
    <CXPropertyVar(PropertyName:="CustomerID")> _
    Protected mstrCustomerID As String = ""
    <CXPropertyVar(PropertyName:="ShippedDate")> _
    Protected mdtmShippedDate As New SmartDate
    <CXPropertyVar(PropertyName:="Freight")> _
    Protected mcurFreight As Decimal
    <CXPropertyVar(PropertyName:="ShipPostalCode")> _
    Protected mstrShipPostalCode As String = ""
    <CXPropertyVar(PropertyName:="ShipCountry")> _
    Protected mstrShipCountry As String = ""
    <CXPropertyVar(PropertyName:="ShipAddress")> _
    Protected mstrShipAddress As String = ""
    ''' <summary>
    ''' Backs the protected OrderIDOLD___ property, which keeps an old primary key or remote
    ''' foreign key value alongside the current mlngOrderID.
    ''' </summary>
    <CXPropertyVar(PropertyName:="OrderIDOLD___")> _
    Protected mlngOrderIDOLD___ As Int32
    <CXPropertyVar(PropertyName:="OrderDetails")> _
    Protected mcolOrderDetails As OrderDetails = OrderDetailsBase_.NewOrderDetails
    ''' <summary>
    ''' Lazy-load flag for mcolOrderDetails. It stays False until LoadOrderDetails has pulled
    ''' the saved rows, which stops repeated loads.
    ''' </summary>
    Protected mblnOrderDetailsIsLoaded As Boolean

    ''' <summary>
    ''' Protected, so instances are built by derived types and by the data portal calls below
    ''' rather than with New from outside.
    ''' </summary>
    Protected Sub New()
        ' Links the initial empty mcolOrderDetails back to this order. Without it, the default
        ' collection's children would have no parent reference.
        SetParentPointerForChildren()
    End Sub

    'Serves as Old Primary Key or Remote Foreign Key 
    Protected Overridable Property OrderIDOLD___() As Int32
        Get
            Return mlngOrderIDOLD___
        End Get
        Set(ByVal Value As Int32)
            mlngOrderIDOLD___ = Value
        End Set
    End Property

    ''' <summary>
    ''' Int32 key with NullValue(0), so 0 stands for no employee. The Set block also resolves
    ''' the display names.
    ''' </summary>
    <CXDBField(DBFieldName:="EmployeeID", DataType:=3, Size:=4), _
    BusinessProperty("ID_cap_Order_EmployeeID"), _
    NullValue(0)> _
    Public Overridable Property EmployeeID() As Int32
        Get
            ' When IsReadOK refuses, the getter falls through and VB returns the type default,
            ' which is 0 for Int32.
            If IsReadOK("EmployeeID") Then
                Return mlngEmployeeID
            End If
        End Get

        Set(ByVal Value As Int32)
            ' When IsWriteOK refuses, nothing changes: the names are not refreshed, no rules
            ' run and the object is not marked dirty.
            If IsWriteOK("EmployeeID") Then
                ' Set only by a hit in the in-memory lookup list. It decides whether the
                ' database query fallback below must run.
                Dim fAlreadyFound As Boolean
                ' Assigning the current value again skips the lookup, the rule check and
                ' MarkDirty entirely.
                If Not (mlngEmployeeID.Equals(Value)) Then
                    'Verify value against the LookupObject.for 3 row
                    'Does the set the Code and Description if possible
                    mlngEmployeeID = Value
                    ' The in-memory lookup path runs only when a LookupObject is attached.
                    ' Otherwise control goes straight to the query fallback.
                    If Not LookupObject Is Nothing Then
                        Dim dvResult As DataView = GetEmployeeIDLookupList(CXLookupCallTypeConstants.cxLookupLookupProperty)
                        If Not dvResult Is Nothing Then
                            With dvResult
                                ' DataView.Find searches on the Sort key, so the view is
                                ' sorted on its first column, which must hold the EmployeeID.
                                .Sort = .Table.Columns(0).ColumnName
                                ' Find returns the row index or -1. For example, setting
                                ' EmployeeID to 5 with a view row keyed 5 gives that row's
                                ' index.
                                Dim intFoundIndex As Integer = .Find(mlngEmployeeID)

                                If intFoundIndex <> -1 Then
                                    ' The lookup view must expose FirstName and LastName
                                    ' columns by name. DBNull in either column becomes an
                                    ' empty string rather than throwing on the cast.
                                    If IsDBNull(dvResult(intFoundIndex)("FirstName")) Then
                                        mstrFirstName = String.Empty
                                    Else
                                        mstrFirstName = CType(dvResult(intFoundIndex)("FirstName"), String)
                                    End If
                                    If IsDBNull(dvResult(intFoundIndex)("LastName")) Then
                                        mstrLastName = String.Empty
                                    Else
                                        mstrLastName = CType(dvResult(intFoundIndex)("LastName"), String)
                                    End If


                                    fAlreadyFound = True
                                    ' Clears any earlier invalid-lookup mark, because the new
                                    ' key was found in the list.
                                    PropertyHasInvalidLookupValue("EmployeeID", False)
                                End If
                                ' Restores the view to no sort after the Find, leaving it in
                                ' the order it was returned in.
                                .Sort = String.Empty
                            End With
                        End If
                    End If

                    ' The database fallback runs when no LookupObject exists, when the list is
                    ' Nothing, or when the key was not among its rows.
                    If Not fAlreadyFound Then
                        'Verify value against the LookupQuery
                        'Does the set the Code and Description if possible
                        If FeedLookupFilter("EmployeeID") = String.Empty Then
                            Dim dsResult As DataSet
                            Dim blnLookupFound As Boolean
                            ' Item(0) and Item(1) below depend on this column order, FirstName
                            ' then LastName. Reordering the SELECT would swap the two names.
                            dsResult = DatabaseHelper.SQLToDataSet("SELECT FirstName,LastName FROM Employees WHERE EmployeeID=" & mlngEmployeeID, CommandType.Text)
                            ' Zero rows means the EmployeeID matches no employee. For example,
                            ' 999 with no such row flags the property invalid and clears both
                            ' names.
                            blnLookupFound = (dsResult.Tables(0).Rows.Count > 0)
                            PropertyHasInvalidLookupValue("EmployeeID", Not blnLookupFound)

                            ' AndAlso keeps Rows(0) from being read when the result is empty,
                            ' which would otherwise throw.
                            If blnLookupFound AndAlso Not IsDBNull(dsResult.Tables(0).Rows(0).Item(0)) Then
                                mstrFirstName = CType(dsResult.Tables(0).Rows(0).Item(0), String)
                            Else
                                mstrFirstName = String.Empty
                            End If

                            If blnLookupFound AndAlso Not IsDBNull(dsResult.Tables(0).Rows(0).Item(1)) Then
                                mstrLastName = CType(dsResult.Tables(0).Rows(0).Item(1), String)
                            Else
                                mstrLastName = String.Empty
                            End If

                        Else
                            ' With a non-empty lookup filter, the direct query is not trusted.
                            ' The names are cleared and the value is always marked invalid.
                            mstrFirstName = String.Empty
                            mstrLastName = String.Empty
                            PropertyHasInvalidLookupValue("EmployeeID", True)
                        End If
                    End If

                    ' When mblnIgnoreCheckRules is set, validation is skipped, but the change
                    ' is still marked dirty on the next step.
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("EmployeeID")
                    End If

                    ' Runs last, after the key, the names and the lookup validity are all
                    ' updated.
                    MarkDirty("EmployeeID")

                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Display-only column read through the Employees_EmployeeID alias in the class-level join.
    ''' It has no setter and follows EmployeeID.
    ''' </summary>
    <CXDBField(DBFieldName:="[Employees_EmployeeID].[FirstName]", FieldAlias:="FirstName", Flags:=CXDBFieldFlags.cxfldDisplayOnly)> _
    Public Overridable ReadOnly Property FirstName() As String
        Get
            Return mstrFirstName
        End Get

    End Property

    <CXDBField(DBFieldName:="[Employees_EmployeeID].[LastName]", FieldAlias:="LastName", Flags:=CXDBFieldFlags.cxfldDisplayOnly)> _
    Public Overridable ReadOnly Property LastName() As String
        Get
            Return mstrLastName
        End Get

    End Property



    ''' <summary>
    ''' String face of mdtmOrderDate, which holds the read and write checks, rule checks and
    ''' dirty marking. OrderDate delegates here.
    ''' </summary>
    Public Overridable Property OrderDateText() As String
        Get
            If IsReadOK("OrderDate") Then
                Return mdtmOrderDate.Text
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("OrderDate") Then
                ' Compares text forms, so assigning text that yields the same SmartDate text
                ' causes no rule check or dirty mark.
                If Not (mdtmOrderDate.Text).Equals(Value) Then
                    mdtmOrderDate.Text = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("OrderDate")
                    End If

                    MarkDirty("OrderDate")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Object-typed wrapper for binding and the database. An empty date surfaces as DBNull
    ''' rather than an empty string.
    ''' </summary>
    <CXDBField(DBFieldName:="OrderDate", DataType:=7, Size:=8), _
    BusinessProperty("ID_cap_Order_OrderDate"), _
     Editor(GetType(VelreLor.BusinessObject.Design.CXSmartDateEditor), GetType(System.Drawing.Design.UITypeEditor)), IsDateType()> _
    Public Overridable Property OrderDate() As Object
        Get
            Dim strVal As String
            ' Goes through OrderDateText, so the IsReadOK check applies. A refused read yields
            ' an empty string and therefore DBNull.
            strVal = OrderDateText
            If strVal = String.Empty Then
                Return DBNull.Value
            Else
                Return strVal
            End If
        End Get

        Set(ByVal Value As Object)
            ' Only values that VB's IsDate accepts are kept. Anything else, such as "abc",
            ' DBNull or Nothing, clears the date to empty text.
            If IsDate(Value) Then
                OrderDateText = CType(Value, String)
            Else
                OrderDateText = String.Empty
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as OrderDateText, applied to mdtmRequiredDate under the "RequiredDate"
    ''' permission and rule names.
    ''' </summary>
    Public Overridable Property RequiredDateText() As String
        Get
            If IsReadOK("RequiredDate") Then
                Return mdtmRequiredDate.Text
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("RequiredDate") Then
                If Not (mdtmRequiredDate.Text).Equals(Value) Then
                    mdtmRequiredDate.Text = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("RequiredDate")
                    End If

                    MarkDirty("RequiredDate")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Maps RequiredDate to the database as an Object. An empty SmartDate reads back as DBNull.
    ''' </summary>
    <CXDBField(DBFieldName:="RequiredDate", DataType:=7, Size:=8), _
    BusinessProperty("ID_cap_Order_RequiredDate"), _
     Editor(GetType(VelreLor.BusinessObject.Design.CXSmartDateEditor), GetType(System.Drawing.Design.UITypeEditor)), IsDateType()> _
    Public Overridable Property RequiredDate() As Object
        Get
            Dim strVal As String
            strVal = RequiredDateText
            If strVal = String.Empty Then
                Return DBNull.Value
            Else
                Return strVal
            End If
        End Get

        Set(ByVal Value As Object)
            ' Non-date input clears RequiredDate rather than raising an error.
            If IsDate(Value) Then
                RequiredDateText = CType(Value, String)
            Else
                RequiredDateText = String.Empty
            End If

        End Set
    End Property


    ''' <summary>
    ''' The ShipCity setter follows the standard pattern: permission check, equality guard, rule
    ''' check, then MarkDirty. The 15-character limit is enforced by the rule in
    ''' AddBusinessRules.
    ''' </summary>
    <CXDBField(DBFieldName:="ShipCity", DataType:=202, Size:=15), _
    BusinessProperty("ID_cap_Order_ShipCity"), _
    NullValue("")> _
    Public Overridable Property ShipCity() As String
        Get
            If IsReadOK("ShipCity") Then
                Return mstrShipCity
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("ShipCity") Then
                ' Object.Equals treats Nothing and a non-empty string as different, so
                ' assigning Nothing over text still counts as a change.
                If Not Object.Equals(mstrShipCity, Value) Then
                    mstrShipCity = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ShipCity")
                    End If

                    MarkDirty("ShipCity")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ShipName is limited to 40 characters by the matching rlMaxFieldLength rule. It is stored
    ''' without trimming.
    ''' </summary>
    <CXDBField(DBFieldName:="ShipName", DataType:=202, Size:=40), _
    BusinessProperty("ID_cap_Order_ShipName"), _
    NullValue("")> _
    Public Overridable Property ShipName() As String
        Get
            If IsReadOK("ShipName") Then
                Return mstrShipName
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("ShipName") Then
                If Not Object.Equals(mstrShipName, Value) Then
                    mstrShipName = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ShipName")
                    End If

                    MarkDirty("ShipName")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors EmployeeID but resolves a single name, CompanyName, into mstrShipperName from
    ''' GetShipViaLookupList or the Shippers table.
    ''' </summary>
    <CXDBField(DBFieldName:="ShipVia", DataType:=3, Size:=4), _
   BusinessProperty("ID_cap_Order_ShipVia"), _
   NullValue(0)> _
   Public Overridable Property ShipVia() As Int32
        Get
            If IsReadOK("ShipVia") Then
                Return mlngShipVia
            End If
        End Get

        Set(ByVal Value As Int32)
            If IsWriteOK("ShipVia") Then
                Dim fAlreadyFound As Boolean
                If Not (mlngShipVia.Equals(Value)) Then
                    'Verify value against the LookupObject for 3 row
                    'Does the set the Code and Description if possible
                    mlngShipVia = Value
                    If Not LookupObject Is Nothing Then
                        Dim dvResult As DataView = GetShipViaLookupList(CXLookupCallTypeConstants.cxLookupLookupProperty)
                        If Not dvResult Is Nothing Then
                            With dvResult
                                ' Sorting on the first column lets Find match mlngShipVia
                                ' against the shipper key. The view must also carry a
                                ' CompanyName column.
                                .Sort = .Table.Columns(0).ColumnName
                                Dim intFoundIndex As Integer = .Find(mlngShipVia)

                                If intFoundIndex <> -1 Then
                                    If IsDBNull(dvResult(intFoundIndex)("CompanyName")) Then
                                        mstrShipperName = String.Empty
                                    Else
                                        mstrShipperName = CType(dvResult(intFoundIndex)("CompanyName"), String)
                                    End If


                                    fAlreadyFound = True
                                    ' Clears any earlier invalid-lookup flag because the
                                    ' shipper key was found in the list.
                                    PropertyHasInvalidLookupValue("ShipVia", False)
                                End If
                                .Sort = String.Empty
                            End With
                        End If
                    End If

                    ' The database fallback runs only when the lookup list did not produce a
                    ' hit for the new key.
                    If Not fAlreadyFound Then
                        'Verify value against the LookupQuery
                        'Does the set the Code and Description if possible
                        If FeedLookupFilter("ShipVia") = String.Empty Then
                            Dim dsResult As DataSet
                            Dim blnLookupFound As Boolean
                            ' Only CompanyName is selected, so Item(0) below is that column.
                            dsResult = DatabaseHelper.SQLToDataSet("SELECT CompanyName FROM Shippers WHERE ShipperID=" & mlngShipVia, CommandType.Text)
                            blnLookupFound = (dsResult.Tables(0).Rows.Count > 0)
                            ' Flags ShipVia invalid when no shipper row matches. For example,
                            ' 0, the NullValue, is flagged unless a shipper with ID 0 exists.
                            PropertyHasInvalidLookupValue("ShipVia", Not blnLookupFound)

                            If blnLookupFound AndAlso Not IsDBNull(dsResult.Tables(0).Rows(0).Item(0)) Then
                                mstrShipperName = CType(dsResult.Tables(0).Rows(0).Item(0), String)
                            Else
                                mstrShipperName = String.Empty
                            End If

                        Else
                            ' A non-empty lookup filter always blanks the shipper name and
                            ' marks ShipVia invalid, without querying.
                            mstrShipperName = String.Empty
                            PropertyHasInvalidLookupValue("ShipVia", True)
                        End If
                    End If

                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ShipVia")
                    End If

                    MarkDirty("ShipVia")

                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Display-only CompanyName taken through the Shippers_ShipVia alias in the class-level
    ''' join. It changes only through the ShipVia setter or loading.
    ''' </summary>
    <CXDBField(DBFieldName:="[Shippers_ShipVia].[CompanyName]", FieldAlias:="ShipperName", Flags:=CXDBFieldFlags.cxfldDisplayOnly)> _
    Public Overridable ReadOnly Property ShipperName() As String
        Get
            Return mstrShipperName
        End Get

    End Property


    ''' <summary>
    ''' Read-only here, so this value cannot be set through the property and is never validated
    ''' by a setter.
    ''' </summary>
    <CXDBField(DBFieldName:="ShipRegion", DataType:=202, Size:=15), _
    BusinessProperty("ID_cap_Order_ShipRegion"), _
    NullValue("")> _
    Public Overridable ReadOnly Property ShipRegion() As String
        Get
            If IsReadOK("ShipRegion") Then
                Return mstrShipRegion
            End If
        End Get

    End Property

    ''' <summary>
    ''' The flags mark OrderID as the auto-increment primary key, hidden from users. It is the
    ''' key used by Fetch, Load and Delete.
    ''' </summary>
    <CXDBField(DBFieldName:="OrderID", DataType:=3, Size:=4, Flags:=CXDBFieldFlags.cxfldPrimaryKey + CXDBFieldFlags.cxfldAutoIncrement + CXDBFieldFlags.cxfldHideForUser + CXDBFieldFlags.cxfldSupportsFormContentCreation), _
    BusinessProperty("ID_cap_Order_OrderID")> _
    Public Overridable ReadOnly Property OrderID() As Int32
        Get
            ' A refused read returns 0, the Int32 default.
            If IsReadOK("OrderID") Then
                Return mlngOrderID
            End If
        End Get

    End Property
    'END Overridable PROPERTY Primary Key OrderID

    <CXDBField(DBFieldName:="CustomerID", DataType:=202, Size:=5), _
    BusinessProperty("ID_cap_Order_CustomerID"), _
    NullValue("")> _
    Public Overridable Property CustomerID() As String
        Get
            If IsReadOK("CustomerID") Then
                Return mstrCustomerID
            End If
        End Get

        Set(ByVal Value As String)
            ' Unlike EmployeeID and ShipVia, CustomerID resolves no description. It only
            ' records whether the value exists in the customer lookup list.
            If IsWriteOK("CustomerID") Then
                Dim fAlreadyFound As Boolean
                If Not Object.Equals(mstrCustomerID, Value) Then
                    'Verify value against the LookupObject.for 5 row
                    'No set back done
                    mstrCustomerID = Value
                    If Not LookupObject Is Nothing Then
                        Dim dvResult As DataView = GetCustomerIDLookupList(CXLookupCallTypeConstants.cxLookupLookupProperty)
                        If Not dvResult Is Nothing Then
                            With dvResult
                                ' Find on a string key needs the view sorted on its first
                                ' column, which must hold the customer IDs.
                                .Sort = .Table.Columns(0).ColumnName
                                Dim intFoundIndex As Integer = .Find(mstrCustomerID)

                                If intFoundIndex <> -1 Then

                                    fAlreadyFound = True
                                    PropertyHasInvalidLookupValue("CustomerID", False)
                                End If
                                .Sort = String.Empty
                            End With
                        End If
                    End If

                    ' There is no database fallback. Without a LookupObject, or without a list
                    ' hit, every new CustomerID is flagged invalid.
                    If Not fAlreadyFound Then
                        ' Customer ID is not here
                        PropertyHasInvalidLookupValue("CustomerID", True)
                    End If

                    ' The 5-character length rule for CustomerID runs here, after the lookup
                    ' validity is set.
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("CustomerID")
                    End If

                    MarkDirty("CustomerID")
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same text-backed pattern as the other date properties, using the "ShippedDate"
    ''' permission and rule names.
    ''' </summary>
    Public Overridable Property ShippedDateText() As String
        Get
            If IsReadOK("ShippedDate") Then
                Return mdtmShippedDate.Text
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("ShippedDate") Then
                If Not (mdtmShippedDate.Text).Equals(Value) Then
                    mdtmShippedDate.Text = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ShippedDate")
                    End If

                    MarkDirty("ShippedDate")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' An order with no shipped date reads back as DBNull.
    ''' </summary>
    <CXDBField(DBFieldName:="ShippedDate", DataType:=7, Size:=8), _
    BusinessProperty("ID_cap_Order_ShippedDate"), _
     Editor(GetType(VelreLor.BusinessObject.Design.CXSmartDateEditor), GetType(System.Drawing.Design.UITypeEditor)), IsDateType()> _
    Public Overridable Property ShippedDate() As Object
        Get
            Dim strVal As String
            strVal = ShippedDateText
            If strVal = String.Empty Then
                Return DBNull.Value
            Else
                Return strVal
            End If
        End Get

        Set(ByVal Value As Object)
            ' Assigning a non-date clears ShippedDate to empty text.
            If IsDate(Value) Then
                ShippedDateText = CType(Value, String)
            Else
                ShippedDateText = String.Empty
            End If
        End Set
    End Property


    ''' <summary>
    ''' Decimal with NullValue(0), so a zero freight and no freight look the same. No length or
    ''' range rule is registered.
    ''' </summary>
    <CXDBField(DBFieldName:="Freight", DataType:=6, Size:=8), _
    BusinessProperty("ID_cap_Order_Freight"), _
    NullValue(0)> _
    Public Overridable Property Freight() As Decimal
        Get
            If IsReadOK("Freight") Then
                Return mcurFreight
            End If
        End Get

        Set(ByVal Value As Decimal)
            If IsWriteOK("Freight") Then
                ' Decimal.Equals compares values, so 5.0 and 5.00 count as equal and do not
                ' mark the object dirty.
                If Not (mcurFreight).Equals(Value) Then
                    mcurFreight = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("Freight")
                    End If

                    MarkDirty("Freight")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ShipPostalCode is limited to 10 characters by the rule set in AddBusinessRules.
    ''' </summary>
    <CXDBField(DBFieldName:="ShipPostalCode", DataType:=202, Size:=10), _
    BusinessProperty("ID_cap_Order_ShipPostalCode"), _
    NullValue("")> _
    Public Overridable Property ShipPostalCode() As String
        Get
            If IsReadOK("ShipPostalCode") Then
                Return mstrShipPostalCode
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("ShipPostalCode") Then
                If Not Object.Equals(mstrShipPostalCode, Value) Then
                    mstrShipPostalCode = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ShipPostalCode")
                    End If

                    MarkDirty("ShipPostalCode")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ShipCountry is limited to 15 characters by its rlMaxFieldLength rule.
    ''' </summary>
    <CXDBField(DBFieldName:="ShipCountry", DataType:=202, Size:=15), _
    BusinessProperty("ID_cap_Order_ShipCountry"), _
    NullValue("")> _
    Public Overridable Property ShipCountry() As String
        Get
            If IsReadOK("ShipCountry") Then
                Return mstrShipCountry
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("ShipCountry") Then
                If Not Object.Equals(mstrShipCountry, Value) Then
                    mstrShipCountry = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ShipCountry")
                    End If

                    MarkDirty("ShipCountry")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ShipAddress is limited to 60 characters by its rlMaxFieldLength rule.
    ''' </summary>
    <CXDBField(DBFieldName:="ShipAddress", DataType:=202, Size:=60), _
    BusinessProperty("ID_cap_Order_ShipAddress"), _
    NullValue("")> _
    Public Overridable Property ShipAddress() As String
        Get
            If IsReadOK("ShipAddress") Then
                Return mstrShipAddress
            End If
        End Get

        Set(ByVal Value As String)
            If IsWriteOK("ShipAddress") Then
                If Not Object.Equals(mstrShipAddress, Value) Then
                    mstrShipAddress = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ShipAddress")
                    End If

                    MarkDirty("ShipAddress")
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The child collection is linked on OrderID to OrderID. Reading it does not trigger
    ''' loading, so call LoadOrderDetails first to get the saved rows.
    ''' </summary>
    <CXLinkProperty("OrderID", "OrderID"), _
    CXChildType(GetType(OrderDetail)), _
    BusinessProperty("ID_cap_OrderDetails")> _
    Public Overridable Property OrderDetails() As OrderDetails
        Get
            Return mcolOrderDetails
        End Get
        Set(ByVal Value As OrderDetails)
            mcolOrderDetails = Value
            ' Any collection assigned here, including the one LoadOrderDetails creates, is
            ' re-linked to this order as parent.
            SetParentPointerForChildren()
        End Set
    End Property


    ''' <summary>
    ''' Lazy loader for the line items. Pass True to discard the current collection and reload
    ''' from the store.
    ''' </summary>
    Public Overridable Sub LoadOrderDetails(Optional ByVal blnReset As Boolean = False)

        ' New orders are skipped, so their in-memory collection is kept. Already-loaded orders
        ' reload only when blnReset is True.
        If Not Me.IsNew() AndAlso (Not Me.OrderDetailsIsLoaded Or blnReset) Then
            ' Assigns through the property so SetParentPointerForChildren runs before children
            ' are loaded into the fresh collection.
            Me.OrderDetails = OrderDetailsBase_.NewOrderDetails()
            Me.LoadRelatedChildren(GetType(OrderDetails).Name, 0)
            ' Set after loading, so a failure in LoadRelatedChildren leaves the flag False and
            ' a later call retries.
            Me.OrderDetailsIsLoaded = True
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

    ''' <summary>
    ''' Tells the framework which list type, Orders, holds objects of this kind.
    ''' </summary>
    Public Overrides ReadOnly Property BusinessCollectionType() As System.Type
        Get
            Return GetType(Orders)
        End Get
    End Property

    ''' <summary>
    ''' Builds a Criteria for Order with a single name-value pair, "OrderID" and the key, and
    ''' casts the data portal result to Order.
    ''' </summary>
    Public Shared Function Fetch(ByVal vOrderID As Int32, Optional ByVal nLevel As Int32 = 0) As Order
        Return CType(DataPortal.Fetch(New Criteria(GetType(Order), nLevel, New Object() {"OrderID", vOrderID})), Order)
    End Function

    ''' <summary>
    ''' Uses the same Criteria and data portal call as Fetch, so the two return equivalent
    ''' objects.
    ''' </summary>
    Public Shared Function Load(ByVal vOrderID As Int32, Optional ByVal nLevel As Int32 = 0) As Order
        Return CType(DataPortal.Fetch(New Criteria(GetType(Order), nLevel, New Object() {"OrderID", vOrderID})), Order)
    End Function

    ''' <summary>
    ''' Delegates to OrdersBase_.Fetch with a CXFilters set, passing nLevel through unchanged.
    ''' </summary>
    Public Shared Function LoadList(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Int32 = 0) As Orders
        Return OrdersBase_.Fetch(_Filters, nLevel)
    End Function

    ''' <summary>
    ''' Delegates to the OrdersBase_.Fetch overload that takes an Order as its criteria source.
    ''' </summary>
    Public Shared Function LoadListFromObj(ByVal obj As Order, Optional ByVal nLevel As Int32 = 0) As Orders
        Return OrdersBase_.Fetch(obj, nLevel)
    End Function

    ''' <summary>
    ''' Deletes by key through the data portal using the same "OrderID" criteria shape as Fetch,
    ''' without loading the object first.
    ''' </summary>
    Public Shared Sub Delete(ByVal vOrderID As Int32, Optional ByVal nLevel As Int32 = 0)
        DataPortal.Delete(New Criteria(GetType(Order), nLevel, New Object() {"OrderID", vOrderID}))
    End Sub

    Public Shared Function NewOrder() As Order
        ' An empty name-value array and level 0 ask the data portal to create rather than find
        ' an order.
        Return CType(DataPortal.Create(New Criteria(GetType(Order), 0, New Object() {})), Order)
    End Function


    ''' <summary>
    ''' Passes the caller's WHERE text straight to OrdersBase_.Fetch, which receives it as
    ''' given.
    ''' </summary>
    Public Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Int32 = 0) As Orders
        Return OrdersBase_.Fetch(strWhereClause, nLevel)
    End Function


    ''' <summary>
    ''' Registers the max-length rules, whose limits match the Size values in the string fields'
    ''' CXDBField attributes.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ' Base rules are added first, and this type's rules are added on top of them.
        MyBase.AddBusinessRules()
        With BrokenRules

            ' The rules evaluate property values on this object, so the target must be set
            ' before any CheckRules call.
            .SetTargetObject(Me)


            ' Each rule is keyed by property name. A setter's CheckRules("ShipCity") then runs
            ' only the rules registered under that name.
            .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "ShipCity", New MaxLengthArgs("ShipCity", 15))

            .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "ShipName", New MaxLengthArgs("ShipName", 40))

            .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "CustomerID", New MaxLengthArgs("CustomerID", 5))

            .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "ShipPostalCode", New MaxLengthArgs("ShipPostalCode", 10))

            .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "ShipCountry", New MaxLengthArgs("ShipCountry", 15))

            .AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "ShipAddress", New MaxLengthArgs("ShipAddress", 60))
            ' Runs every registered rule once, so broken-rule state reflects the initial
            ' values unless checks are suppressed.
            If Not mblnIgnoreCheckRules Then
                .CheckRules()
            End If

        End With
    End Sub

    ' Overriding the Resource Manager
    Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
        Get
            ' Assigning to the property name is VB's implicit return. Captions such as
            ' ID_cap_Order_ShipCity are resolved through gResourceManager from mGlobal.
            StringResourceManager = gResourceManager
        End Get
    End Property

    ' Overriding Custom property Descriptor
    Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As BusinessPropertyBaseDescriptor
        ' Each bound property is wrapped in a BusinessPropertyDescriptor instead of the base
        ' descriptor type.
        Return New BusinessPropertyDescriptor(oProp)
    End Function


    ''' <summary>
    ''' Used by the EmployeeID setter with cxLookupLookupProperty, and elsewhere with the
    ''' default cxLookupList.
    ''' </summary>
    Public Overridable Function GetEmployeeIDLookupList(Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.cxLookupList) As DataView
        Dim cxLookupObject As VelreLor.BusinessObject.LookupBase

        ' Falls back to a fresh Lookup when none is attached. The setters call this method
        ' only when LookupObject exists, so the fallback serves other callers.
        If LookupObject Is Nothing Then
            cxLookupObject = New Lookup()
        Else
            cxLookupObject = LookupObject
        End If
        ' Names the lookup method "GetEmployeeList" and the "EmployeeID" property for
        ' GetPropertyLookupList. The view it returns must put the key first for the setter's
        ' Find.
        Return GetPropertyLookupList(cxLookupObject, "GetEmployeeList", "EmployeeID", callType)

    End Function


    Public Overridable Function GetShipViaLookupList(Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.cxLookupList) As DataView
        Dim cxLookupObject As VelreLor.BusinessObject.LookupBase

        If LookupObject Is Nothing Then
            cxLookupObject = New Lookup()
        Else
            cxLookupObject = LookupObject
        End If
        ' The ShipVia setter expects this view to have the shipper key in its first column and
        ' a CompanyName column.
        Return GetPropertyLookupList(cxLookupObject, "GetShipperList", "ShipVia", callType)

    End Function


    Public Overridable Function GetCustomerIDLookupList(Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.cxLookupList) As DataView
        Dim cxLookupObject As VelreLor.BusinessObject.LookupBase

        If LookupObject Is Nothing Then
            cxLookupObject = New Lookup()
        Else
            cxLookupObject = LookupObject
        End If
        ' The CustomerID setter expects the customer key in this view's first column, since it
        ' sorts and searches on that column.
        Return GetPropertyLookupList(cxLookupObject, "GetCustomerList", "CustomerID", callType)

    End Function

End Class
