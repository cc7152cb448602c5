Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.Framework
Imports CSLA
#Region "Shippers Collection"

''' <summary>
''' Collection base for Shipper objects, reporting Shipper as its item type so the shared collection
''' plumbing knows which entity it holds.
''' </summary>
<Serializable()> Public MustInherit Class ShippersBase_
  Inherits BusinessCollectionBaseDerived

  Public Overrides ReadOnly Property BusinessType() As Type
    Get
      Return GetType(Shipper)
    End Get
  End Property

#Region " Collection Base Class "

  Default Public Overridable ReadOnly Property Item(ByVal Index As Integer) As Shipper
    Get
      ' Index is a position in the list, not a ShipperID; use ItemByPK to look up by key.
      Return CType(List(Index), Shipper)
    End Get
  End Property
  ''' <summary>
  ''' Scans the list in order and returns the first Shipper whose ShipperID matches, or Nothing when
  ''' none does; deleted items are not searched.
  ''' </summary>
  Public Overridable Overloads ReadOnly Property ItemByPK(ByVal vShipperID As Integer) As Shipper
    Get
      Dim objBO As Shipper
      For Each objBO In List
        If objBO.ShipperID.Equals(vShipperID) Then
          Return objBO
        End If
      Next
      Return Nothing
    End Get
  End Property
  Public Overridable Overloads Sub Add(ByVal objBO As Shipper)
    AddtoList(objBO)
  End Sub
  ''' <summary>
  ''' Loads the shipper from the data portal by key before adding it, so the same duplicate check
  ''' applies as for an object passed in directly.
  ''' </summary>
  Public Overridable Overloads Sub Add(ByVal vShipperID As Integer)
    AddtoList(ShipperBase_.Fetch(vShipperID))
  End Sub
  ''' <summary>
  ''' Every Add goes through here, so a Shipper already in the list, as judged by its Equals, raises
  ''' an exception instead of being added twice.
  ''' </summary>
  Protected Overridable Overloads Sub AddtoList(ByVal objBO As Shipper)
    If Not Contains(objBO) Then
      List.Add(objBO)
    Else
      Throw New Exception("Shipper already assigned")
    End If
  End Sub


  Public Overridable Overloads Sub Remove(ByVal objBO As Shipper)
    List.Remove(objBO)
  End Sub
  ''' <summary>
  ''' Removes only the first Shipper with a matching ShipperID; if the key is absent, nothing
  ''' happens and no error is raised.
  ''' </summary>
  Public Overridable Overloads Sub Remove(ByVal vShipperID As Integer)
    For Each objBO As Shipper In List
      If objBO.ShipperID.Equals(vShipperID) Then
        Remove(objBO)
        ' Leaving the loop right after removal is needed because the list has just changed under
        ' the For Each enumerator, and continuing would enumerate a modified list.
        Exit For
      End If
    Next
  End Sub

  Public Overloads Function Contains(ByVal objBO As Shipper) As Boolean
    Dim bo As Shipper
    For Each bo In List
      If bo.Equals(objBO) Then Return True
    Next
    Return False
  End Function
  ''' <summary>
  ''' Same test as Contains but run against deletedList, so a caller can tell whether a removed item
  ''' is still held there.
  ''' </summary>
  Public Overloads Function ContainsDeleted(ByVal objBO As Shipper) As Boolean
    Dim bo As Shipper
    For Each bo In deletedList
      If bo.Equals(objBO) Then Return True
    Next
    Return False
  End Function

  Public Overloads Function Contains(ByVal vShipperID As Integer) As Boolean
    Dim objBO As Shipper
    For Each objBO In List
      If objBO.ShipperID.Equals(vShipperID) Then
        Return True
      End If
    Next
    Return False
  End Function
  ''' <summary>
  ''' Key-based variant of ContainsDeleted, matching on ShipperID among the items in deletedList.
  ''' </summary>
  Public Overloads Function ContainsDeleted(ByVal vShipperID As Integer) As Boolean
    Dim objBO As Shipper
    For Each objBO In deletedList
      If objBO.ShipperID.Equals(vShipperID) Then
        Return True
      End If
    Next
    Return False
  End Function

#End Region
  ''' <summary>
  ''' Opens the collection to add, edit, remove, find and sort; Shippers inherits this through its
  ''' implicit constructor.
  ''' </summary>
  Protected Sub New()
    AllowRemove = True
    AllowNew = True
    AllowEdit = True
    AllowFind = True
    AllowSort = True
  End Sub

  Friend Shared Function NewShippers() As Shippers
    Return New Shippers()
  End Function

  ''' <summary>
  ''' Builds filter criteria for the Shippers type and lets the data portal run the fetch; nLevel is
  ''' passed through unchanged with the criteria.
  ''' </summary>
  Public Overloads Shared Function Fetch(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Shippers
    Dim crit = New Filters.CriteriaForFilters(GetType(Shippers), _Filters, nLevel)
    Return DataPortal.Fetch(crit)
  End Function

  ''' <summary>
  ''' The where clause text is passed into the criteria as given, with no checking in this method.
  ''' </summary>
  Public Overloads Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Shippers
    Dim crit = New Filters.CriteriaForWhereClause(GetType(Shippers), strWhereClause, nLevel)
    Return DataPortal.Fetch(crit)
  End Function
  'Fetch a Collection of Shippers using another Shipper 
  Public Overloads Shared Function Fetch(ByVal obj As Shipper, Optional ByVal nLevel As Integer = 0) As Shippers
    'We create a collection holding only the object if the object is not persisted
    If obj.IsNew Then
      ' An object with IsNew set has nothing stored to query, so it is returned on its own in a
      ' new collection rather than going through the data portal.
      Dim col As New Shippers
      col.Add(obj)
      Return col
    Else
      ' A stored object is turned into filters by MakeFilters, and the filter overload of Fetch
      ' does the load.
      Return Fetch(BusinessCollectionBaseDerived.MakeFilters(obj), nLevel)
    End If
  End Function

End Class

<Serializable()> Public Class Shippers
  Inherits ShippersBase_

End Class
#End Region
#Region " Shipper Business Base Class "
''' <summary>
''' Entity base for one shipper row: the table attribute names the Shippers table, and each property
''' carries the field name, type and size used for persistence.
''' </summary>
<Serializable(), CXDBTableAttribute(TableName:="Shippers", SelectFromClause:="Shippers ")> Public MustInherit Class ShipperBase_
  Inherits BusinessBaseDerived

  Protected Sub New()
    SetParentPointerForChildren()
  End Sub

#Region " Business Properties and Methods "

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  '' property ShipperIDOLD___ ''
  
  <CXPropertyVarAttribute(PropertyName:="ShipperIDOLD___")> Protected mlngShipperIDOLD___ As Integer
  Protected Overridable Property ShipperIDOLD___() As Integer
    Get
      Return mlngShipperIDOLD___
    End Get
    Set(ByVal Value As Integer)
      mlngShipperIDOLD___ = Value
    End Set
  End Property
  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  '' property CompanyName ''
  
  <CXPropertyVarAttribute(PropertyName:="CompanyName")> Protected mstrCompanyName As String = ""
  ''' <summary>
  ''' The getter returns the field only when IsReadOK allows; otherwise it falls off the end, and VB
  ''' returns Nothing for a String.
  ''' </summary>
  <NullValueAttribute(""), 
  CXDBFieldAttribute(DBFieldName:="CompanyName", DataType:=202, Size:=40), 
  BusinessPropertyAttribute("ID_cap_Shipper_CompanyName")> Public Overridable Property CompanyName() As String
    Get
      If IsReadOK("CompanyName") Then
        Return mstrCompanyName
      End If
    End Get
    Set(ByVal Value As String)
      If IsWriteOK("CompanyName") Then
        ' Object.Equals also copes with Nothing on either side; assigning the same value skips the
        ' rule check and leaves the dirty state untouched.
        If Not (Object.Equals(mstrCompanyName, Value)) Then
          mstrCompanyName = Value
          If Not mblnIgnoreCheckRules Then
            ' Rules run after the field is assigned so the length rule sees the new value, for
            ' example a 41-character name breaking the 40 limit.
            BrokenRules.CheckRules("CompanyName")
          End If
          
          MarkDirty("CompanyName")
        End If
      End If
    End Set
  End Property

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  '' property Phone ''
  
  <CXPropertyVarAttribute(PropertyName:="Phone")> Protected mstrPhone As String = ""
  ''' <summary>
  ''' Same read and write pattern as CompanyName: a changed value is stored, checked against the
  ''' 24-character rule unless rules are suppressed, then marked dirty.
  ''' </summary>
  <NullValueAttribute(""), 
  CXDBFieldAttribute(DBFieldName:="Phone", DataType:=202, Size:=24), 
  BusinessPropertyAttribute("ID_cap_Shipper_Phone")> Public Overridable Property Phone() As String
    Get
      If IsReadOK("Phone") Then
        Return mstrPhone
      End If
    End Get
    Set(ByVal Value As String)
      If IsWriteOK("Phone") Then
        If Not (Object.Equals(mstrPhone, Value)) Then
          mstrPhone = Value
          If Not mblnIgnoreCheckRules Then
            BrokenRules.CheckRules("Phone")
          End If
          
          MarkDirty("Phone")
        End If
      End If
    End Set
  End Property

  '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  '' property ShipperID ''
  
  <CXPropertyVarAttribute(PropertyName:="ShipperID")> Protected mlngShipperID As Integer
  ''' <summary>
  ''' Read-only to callers; the key can only be set through the protected mlngShipperID field. When
  ''' IsReadOK fails the getter returns 0, the Integer default.
  ''' </summary>
  <CXDBFieldAttribute(DBFieldName:="ShipperID", DataType:=3, Size:=4, Flags:=CType(58, CXDBFieldFlags)), 
  BusinessPropertyAttribute("ID_cap_Shipper_ShipperID")> Public Overridable ReadOnly Property ShipperID() As Integer
    Get
      If IsReadOK("ShipperID") Then
        Return mlngShipperID
      End If
    End Get
  End Property
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Public Overrides ReadOnly Property BusinessCollectionType() As Type
    Get
      Return GetType(Shippers)
    End Get
  End Property

  ''' <summary>
  ''' Passes the key as a name and value pair in the criteria, which the data portal uses to load a
  ''' single Shipper.
  ''' </summary>
  Public Shared Function Fetch(ByVal vShipperID As Integer, Optional ByVal nLevel As Integer = 0) As Shipper
    Dim crit As New Criteria(GetType(Shipper), nLevel, New Object() {"ShipperID", vShipperID})
    Return CSLA.DataPortal.Fetch(crit)
  End Function
  ''' <summary>
  ''' Same criteria and data portal call as Fetch, so the two give the same result.
  ''' </summary>
  Public Shared Function Load(ByVal vShipperID As Integer, Optional ByVal nLevel As Integer = 0) As Shipper
    Dim crit As New Criteria(GetType(Shipper), nLevel, New Object() {"ShipperID", vShipperID})
    Return CSLA.DataPortal.Fetch(crit)
  End Function

  Public Shared Function LoadList(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Shippers
    Return ShippersBase_.Fetch(_Filters, nLevel)
  End Function

  Public Shared Function LoadListFromObj(ByVal obj As Shipper, Optional ByVal nLevel As Integer = 0) As Shippers
    Return ShippersBase_.Fetch(obj, nLevel)
  End Function


  ''' <summary>
  ''' Deletes by key through the data portal without loading the object first.
  ''' </summary>
  Public Shared Sub Delete(ByVal vShipperID As Integer, Optional ByVal nLevel As Integer = 0)
    Dim crit As New Criteria(GetType(Shipper), nLevel, New Object() {"ShipperID", vShipperID})
    CSLA.DataPortal.Delete(crit)
  End Sub

  Public Shared Function NewShipper() As Shipper
    ' An empty key array is used because a new shipper has no ShipperID yet; creation goes through
    ' DataPortal.Create rather than Fetch.
    Dim crit As New Criteria(GetType(Shipper), 0, New Object() {})
    Return CSLA.DataPortal.Create(crit)
  End Function

  Public Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Shippers
    Return ShippersBase_.Fetch(strWhereClause, nLevel)
  End Function

  '-----------------------------------------------------------------------------------------
' Rules
'-----------------------------------------------------------------------------------------
  Protected Overrides Sub AddBusinessRules()
    MyBase.AddBusinessRules()
	With BrokenRules
		.SetTargetObject(Me)
		' The limits 40 and 24 match the Size values on the CompanyName and Phone field
		' attributes, keeping the rule in line with the column width.
		.AddRule(AddressOf rlMaxFieldLength, "CompanyName", New MaxLengthArgs("CompanyName", 40))
		.AddRule(AddressOf rlMaxFieldLength, "Phone", New MaxLengthArgs("Phone", 24))
		' Checking all rules at once here means a newly built object already shows any broken
		' rules, unless rules are being suppressed.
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
#End Region

  Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As BusinessPropertyBaseDescriptor
    Return New BusinessPropertyDescriptor(oProp)
  End Function


End Class
#End Region

#Region " Shipper Business Class "

<Serializable()> Public Class Shipper
  Inherits ShipperBase_

  Protected Sub New()
  End Sub

End Class
#End Region
