Option Strict Off
Option Explicit On 

Imports System
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Abstract base that holds the state and rules for one serial-number row, keyed by SerialNumber,
''' ProductID and OrderID together. Every factory method casts the data portal's result to
''' OrderDetailSN, so the concrete subclass below is the type that is actually built.
''' </summary>
<Serializable()> _
<VelreLor.BusinessObject.CustomAttribute.CXDBTableAttribute(TableName:="[Order Detail SerialNumbers]", SelectFromClause:="[Order Detail SerialNumbers] ")> _
Public MustInherit Class OrderDetailSNBase_
    Inherits VelreLor.BusinessObject.BusinessBaseDerived

    #Region " PrimaryKeys & Other Member Variables "

    ''' <summary>
    ''' Each field is paired with its property through PropertyName, and the key fields start at ""
    ''' or 0, which are also the NullValue settings on their properties.
    ''' </summary>
    <VelreLor.BusinessObject.CustomAttribute.CXPropertyVarAttribute(PropertyName:="SerialNumber")> _
    Protected mstrSerialNumber As String = ""
    <VelreLor.BusinessObject.CustomAttribute.CXPropertyVarAttribute(PropertyName:="ProductID")> _
    Protected mlngProductID As Integer
    <VelreLor.BusinessObject.CustomAttribute.CXPropertyVarAttribute(PropertyName:="OrderID")> _
    Protected mlngOrderID As Integer

    'OLD PrimaryKeys Values, these are the original values and will be used to replace PK with new user input values
    <VelreLor.BusinessObject.CustomAttribute.CXPropertyVarAttribute(PropertyName:="SerialNumberOLD___")> _
    Protected mstrSerialNumberOLD___ As String = ""
    <VelreLor.BusinessObject.CustomAttribute.CXPropertyVarAttribute(PropertyName:="ProductIDOLD___")> _
    Protected mlngProductIDOLD___ As Integer
    <VelreLor.BusinessObject.CustomAttribute.CXPropertyVarAttribute(PropertyName:="OrderIDOLD___")> _
    Protected mlngOrderIDOLD___ As Integer

    ''' <summary>
    ''' This runs on every construction, including when OrderDetailSN's constructor is reached
    ''' through the data portal factories.
    ''' </summary>
    Protected Sub New()
        SetParentPointerForChildren()
    End Sub

	''' <summary>
	''' Unlike the public key properties, these previous-value accessors run no read or write
	''' checks, no rule checks and no MarkDirty, so changing them never flags the object as changed.
	''' </summary>
	Protected Overridable Property SerialNumberOLD___ As String
	Get
		Return mstrSerialNumberOLD___
	End Get
	Set (value As String)
		mstrSerialNumberOLD___ = value
	End Set
	End Property

	Protected Overridable Property ProductIDOLD___ As Integer
	Get
		Return mlngProductIDOLD___
	End Get
	Set (value As Integer)
		mlngProductIDOLD___ = value
	End Set
	End Property

	Protected Overridable Property OrderIDOLD___ As Integer
	Get
		Return mlngOrderIDOLD___
	End Get
	Set (value As Integer)
		mlngOrderIDOLD___ = value
	End Set
	End Property


    #End Region

    #Region " Business Properties "

    <VelreLor.BusinessObject.CustomAttribute.CXDBFieldAttribute(DBFieldName:="SerialNumber", DataType:=202, Size:=50, Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.KeyField)> _
    <VelreLor.BusinessObject.CustomAttribute.NullValueAttribute("")> _
    <VelreLor.BusinessObject.CustomAttribute.BusinessPropertyAttribute("ID_cap_OrderDetailSN_SerialNumber")> _
    Public Overridable Property SerialNumber() As String
        Get
            ' If the read is refused, the getter ends without a Return, so VB hands back the type
            ' default: Nothing for this String, 0 for the Integer keys.
            If IsReadOK("SerialNumber") Then
                Return mstrSerialNumber
            End If
        End Get
        Set(ByVal Value As String)
            If IsWriteOK("SerialNumber") Then
                ' When the new value equals the old one, nothing happens: no rule check and no
                ' dirty flag. Assigning "A1" twice marks the object dirty only once.
                If Not Object.Equals(mstrSerialNumber, Value) Then
                    mstrSerialNumber = Value
                    ' When rule checking is suppressed, the value is still stored and marked dirty
                    ' but left unvalidated until rules are checked later.
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("SerialNumber")
                    End If
                    MarkDirty("SerialNumber")
                End If
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.CXDBFieldAttribute(DBFieldName:="ProductID", DataType:=3, Size:=4, Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.KeyField)> _
    <VelreLor.BusinessObject.CustomAttribute.NullValueAttribute(0)> _
    <VelreLor.BusinessObject.CustomAttribute.BusinessPropertyAttribute("ID_cap_OrderDetailSN_ProductID")> _
    Public Overridable Property ProductID() As Integer
        Get
            ' A refused read returns 0, which cannot be told apart from the NullValue of 0
            ' declared above.
            If IsReadOK("ProductID") Then
                Return mlngProductID
            End If
        End Get
        Set(ByVal Value As Integer)
            If IsWriteOK("ProductID") Then
                If Not Object.Equals(mlngProductID, Value) Then
                    mlngProductID = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("ProductID")
                    End If
                    MarkDirty("ProductID")
                End If
            End If
        End Set
    End Property

    <VelreLor.BusinessObject.CustomAttribute.CXDBFieldAttribute(DBFieldName:="OrderID", DataType:=3, Size:=4, Flags:=VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags.KeyField)> _
    <VelreLor.BusinessObject.CustomAttribute.NullValueAttribute(0)> _
    <VelreLor.BusinessObject.CustomAttribute.BusinessPropertyAttribute("ID_cap_OrderDetailSN_OrderID")> _
    Public Overridable Property OrderID() As Integer
        Get
            If IsReadOK("OrderID") Then
                Return mlngOrderID
            End If
        End Get
        Set(ByVal Value As Integer)
            If IsWriteOK("OrderID") Then
                If Not Object.Equals(mlngOrderID, Value) Then
                    mlngOrderID = Value
                    If Not mblnIgnoreCheckRules Then
                        BrokenRules.CheckRules("OrderID")
                    End If
                    MarkDirty("OrderID")
                End If
            End If
        End Set
    End Property


    #End Region

    #Region " Public Overrides "

    ''' <summary>
    ''' Ties this object to OrderDetailSNs, which is the collection type returned by LoadList,
    ''' LoadListFromObj and LoadListByWhereSQL.
    ''' </summary>
    Public Overrides ReadOnly Property BusinessCollectionType As Type
        Get
            Return GetType(OrderDetailSNs)
        End Get
    End Property

    #End Region


    #Region " Factory Methods "

    ''' <summary>
    ''' The criteria pairs each key property name with its value, and nLevel is passed through
    ''' unchanged. Load below builds the same criteria, so both calls give the same result.
    ''' </summary>
    Public Shared Function Fetch(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer, Optional ByVal nLevel As Integer = 0) As OrderDetailSN
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Criteria(GetType(OrderDetailSN), nLevel, "SerialNumber", vSerialNumber, "ProductID", vProductID, "OrderID", vOrderID)), OrderDetailSN)
    End Function

    Public Shared Function Load(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer, Optional ByVal nLevel As Integer = 0) As OrderDetailSN
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Criteria(GetType(OrderDetailSN), nLevel, "SerialNumber", vSerialNumber, "ProductID", vProductID, "OrderID", vOrderID)), OrderDetailSN)
    End Function

    ''' <summary>
    ''' Collection loading is handed to the collection's base Fetch overloads, and the filter,
    ''' object or where-clause overload is chosen by argument type.
    ''' </summary>
    Public Shared Function LoadList(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Integer = 0) As OrderDetailSNs
        Return OrderDetailSNsBase_.Fetch(_Filters, nLevel)
    End Function
    Public Shared Function LoadListFromObj(ByVal obj As OrderDetailSN, Optional ByVal nLevel As Integer = 0) As OrderDetailSNs
        Return OrderDetailSNsBase_.Fetch(obj, nLevel)
    End Function

    ''' <summary>
    ''' Deletes by key alone through the data portal, so no object has to be loaded first.
    ''' </summary>
    Public Shared Sub Delete(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer, Optional ByVal nLevel As Integer = 0)

        CSLA.DataPortal.Delete(New VelreLor.BusinessObject.Criteria(GetType(OrderDetailSN), nLevel, "SerialNumber", vSerialNumber, "ProductID", vProductID, "OrderID", vOrderID))
    End Sub

    ''' <summary>
    ''' The Create criteria carries no key values and a fixed level of 0, unlike the fetch and
    ''' delete criteria.
    ''' </summary>
    Public Shared Function NewOrderDetailSN() As OrderDetailSN
        Return CType(CSLA.DataPortal.Create(New VelreLor.BusinessObject.Criteria(GetType(OrderDetailSN), 0)), OrderDetailSN)

    End Function

	''' <summary>
	''' The where-clause text goes to the collection fetch without change.
	''' </summary>
	Public Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As OrderDetailSNs
	    Return OrderDetailSNsBase_.Fetch(strWhereClause, nLevel)
	End Function

    #End Region

    #Region " Server-Side Code "

	''' <summary>
	''' The base rules are registered first. The target object is set before AddRule, so the rule
	''' applies to this instance.
	''' </summary>
	Protected Overrides Sub AddBusinessRules()
		MyBase.AddBusinessRules()

		With BrokenRules
			.SetTargetObject(Me)

			' The limit of 50 matches the Size given in SerialNumber's field attribute, so a
			' 51-character value breaks this rule.
			.AddRule(AddressOf ValidationRulesBase.rlMaxFieldLength, "SerialNumber", New MaxLengthArgs("SerialNumber", 50))


			' Checking every rule straight after registration makes broken rules show at once,
			' unless checking is suppressed.
			If Not mblnIgnoreCheckRules Then
				.CheckRules()
			End If

		End With
	End Sub
    Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
        Get
            Return mGlobal.gResourceManager
        End Get
    End Property

    ''' <summary>
    ''' Every property descriptor is wrapped in the application's BusinessPropertyDescriptor.
    ''' </summary>
    Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As VelreLor.BusinessObject.BusinessPropertyBaseDescriptor
        Return New BusinessPropertyDescriptor(oProp)

    End Function
    #End Region

End Class

''' <summary>
''' Concrete type produced by the factories. Its protected constructor means outside code cannot
''' build it with New.
''' </summary>
<Serializable()> _
Public Class OrderDetailSN
	Inherits OrderDetailSNBase_

    #Region " Private Constructors "

    Protected Sub New()
        ' prevent direct creation
    End Sub

    #End Region

End Class
