Option Explicit On
Option Strict On

Imports VelreLor.BusinessObject.CustomAttribute
Imports System.ComponentModel
Imports System.Reflection
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Text
Imports CSLA
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.Security

<Serializable(), TypeConverter(GetType(BaseObjectConverter))> _
Public MustInherit Class BusinessBaseDerived
	Inherits BusinessBase
	Implements ICXBusinessBase

       ''' <summary>
       ''' Both shared types drive SetParentPointerForChildren: they classify each field as a child
       ''' collection or a child object, and BusinessType also marks where that method's walk up
       ''' the type hierarchy stops.
       ''' </summary>
       Private Shared BusinessType As System.Type = GetType(BusinessBaseDerived)
       Private Shared CollectionType As System.Type = GetType(BusinessCollectionBaseDerived)

	Public Sub New()
		' allow inheritors only
		MyBase.New()
	End Sub

       Protected MustOverride Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As BusinessPropertyBaseDescriptor

       Protected MustOverride ReadOnly Property StringResourceManager() As System.Resources.ResourceManager

       ''' <summary>
       ''' Marked NonSerialized and NotUndoable, so binary serialization and CSLA undo snapshots
       ''' both skip it; a deserialized copy holds Nothing until LookupObject is assigned again.
       ''' </summary>
       <NonSerialized(), NotUndoable()> Private mobjLookupObject As LookupBase

       <Browsable(False)> _
       <Bindable(False)> _
       Public Overridable Property LookupObject() As LookupBase
           Get
               Return mobjLookupObject
           End Get
           Set(ByVal Value As LookupBase)
               ' Assigning on a root pushes the value down the whole tree, because each child's
               ' own setter runs this same scan on its children.
               mobjLookupObject = Value
               'Set LookupObject for properties such as collections of objects, 
               'as the LookupObject property is not a standard .NET property
               DBFunctions.ScanChildProperties(Me, AddressOf SetLookupObjectForChild, AddressOf SetLookupObjectForChildCollection)
           End Set
       End Property

       ''' <summary>
       ''' Has no Return, so it yields Nothing; only the side effect matters to
       ''' ScanChildProperties. The getter reads back the value the setter has just stored.
       ''' </summary>
       Private Function SetLookupObjectForChild(ByVal PropertyValue As BusinessBaseDerived) As Object
           PropertyValue.LookupObject = LookupObject
       End Function

       Private Function SetLookupObjectForChildCollection(ByVal PropertyValue As BusinessCollectionBaseDerived) As Object
           PropertyValue.LookupObject = LookupObject
       End Function

#Region "IsDirty, MarkDirty, and MarkNew"

       'object is dirty if it is new or any of the columns have been changed,
       'if any inherited object properties have been changed, or if any children
       'are dirty. Flag is reset to not changed during object save.
       <NotUndoable(), NonSerialized()> Protected mblnIgnoreCheckRules As Boolean = False
       ''' <summary>
       ''' Set only by MarkDirty(String) with a non-empty name; MarkOld and MarkNew leave it
       ''' unchanged, so it keeps the last edited property across saves.
       ''' </summary>
       Private mstrLastChangedPropertyName As String
       ''' <summary>
       ''' Set by every MarkDirty call and cleared only by MarkNew; IsDirty reads it only while the
       ''' object is new, to tell an edited new object from an untouched one.
       ''' </summary>
       Private mblnChanged As Boolean = False

       <Browsable(False), _
      Bindable(False)> _
  Public ReadOnly Property LastChangedPropertyName() As String
           Get
               Return mstrLastChangedPropertyName
           End Get
       End Property

       Private Sub MarkChanged()
           mblnChanged = True
       End Sub

       'hash table that contains dirty fields in this object
       Private mDirtyFields As Hashtable

       ''' <summary>
       ''' Tracking happens only for types where DBFunctions.TrackIndividualProperty is true. The
       ''' table is created on first use, and a repeated name is stored once; MarkOld and MarkNew
       ''' discard it.
       ''' </summary>
       Private Sub AddDirtyField(ByVal PropertyName As String)
           If DBFunctions.TrackIndividualProperty(Me.GetType()) Then
               If mDirtyFields Is Nothing Then
                   mDirtyFields = New Hashtable
               End If
               If Not mDirtyFields.ContainsKey(PropertyName) Then
                   mDirtyFields.Add(PropertyName, PropertyName)
               End If
           End If
       End Sub

       Protected Friend Overloads Sub MarkDirty(ByVal PropertyName As String)
           ' An empty name skips field tracking and LastChangedPropertyName, but the object is
           ' still marked dirty below.
           If PropertyName <> String.Empty Then
               AddDirtyField(PropertyName)
               mstrLastChangedPropertyName = PropertyName
           End If
           MarkDirty()
       End Sub

       Protected Friend Overloads Sub MarkDirty()
           ' mblnChanged is set before the base call so that anything reacting to the base dirty
           ' notification already sees this object as edited in IsDirty.
           Me.MarkChanged()
           MyBase.MarkDirty()
       End Sub

       ''' <summary>
       ''' Declared without Overloads, so it hides the base MarkOld. It also drops the per-field
       ''' list, while mblnChanged stays set; that flag no longer matters once the object is not
       ''' new.
       ''' </summary>
       Protected Sub MarkOld()
           MyBase.MarkOld()
           mDirtyFields = Nothing
       End Sub

       <Browsable(False)> _
       Public Overloads ReadOnly Property IsNew() As Boolean
           Get
               Return MyBase.IsNew
           End Get
       End Property

       <Browsable(False)> _
       Public Overloads ReadOnly Property IsDeleted() As Boolean
           Get
               Return MyBase.IsDeleted
           End Get
       End Property

       ''' <summary>
       ''' The result depends on state. A deleted object is dirty if its base flag or any child is
       ''' dirty. A new object counts its own base flag only after MarkDirty has run. For example,
       ''' a freshly created object whose base flag is already set, with no dirty children, reports
       ''' False, and reports True after one MarkDirty("Name"). An existing object is dirty if the
       ''' base flag or any child is.
       ''' </summary>
       <Browsable(False)> _
            Public Overrides ReadOnly Property IsDirty() As Boolean
           Get
               If Me.IsDeleted Then
                   'the object is deleted, return TRUE if deleted flag was set,
                   'or if a child object is dirty
                   If MyBase.IsDirty OrElse _
                     DBFunctions.IsChildDirty(Me) Then
                       Return True
                   End If
               ElseIf Me.IsNew Then
                   'the object is new, return if its values have been
                   'changed or if any children are deleted
                   If mblnChanged Then
                       If MyBase.IsDirty OrElse _
                         DBFunctions.IsChildDirty(Me) Then
                           Return True
                       End If
                   ElseIf DBFunctions.IsChildDirty(Me) Then
                       Return True
                   End If
               Else
                   'The object is not new or deleted, but either 
                   'the object could be dirty or a child could be dirty
                   If MyBase.IsDirty OrElse _
                      DBFunctions.IsChildDirty(Me) Then
                       Return True
                   End If
               End If
               Return False
           End Get
       End Property

       ''' <summary>
       ''' Reports only this object's base flag, ignoring children and the new-object rule that
       ''' IsDirty applies.
       ''' </summary>
       <Browsable(False)> _
       Public ReadOnly Property IsCurrentObjectDirty() As Boolean
           Get
               Return MyBase.IsDirty
           End Get
       End Property

       Protected Friend Overloads Sub MarkNew()
           MyBase.MarkNew()
           ' Clearing mblnChanged makes a re-marked new object count as unedited again in
           ' IsDirty, until the next MarkDirty.
           mblnChanged = False
           mDirtyFields = Nothing
       End Sub

#End Region

#Region " Deleting storage data "

       ''' <summary>
       ''' The cascade is recursive: each child object's DeleteChild calls its own MarkDeleted,
       ''' which scans that child's children in turn, and child collections are emptied with Clear.
       ''' </summary>
       Protected Friend Overloads Sub MarkDeleted()
           MyBase.MarkDeleted()
           'Mark all children as IsDeleted = TRUE
           'ScanChildProperties can raise access exception for child classes
           'that support read/write access.
           DBFunctions.ScanChildProperties(Me, AddressOf DeleteMyChild, AddressOf DeleteMyChildren)
       End Sub

       ''' <summary>
       ''' A root object is marked deleted through MarkDeleted, including the cascade to its
       ''' children; a child object is handed to the CSLA base Delete.
       ''' </summary>
       Public Overloads Sub Delete()
           If Me.IsChild Then
               MyBase.Delete()
           Else
               Me.MarkDeleted()
           End If
       End Sub

       Private Function DeleteMyChild(ByVal PropertyValue As BusinessBaseDerived) As Object
           PropertyValue.DeleteChild()
       End Function

       Private Function DeleteMyChildren(ByVal PropertyValue As BusinessCollectionBaseDerived) As Object
           PropertyValue.Clear()
       End Function

       ''' <summary>
       ''' Only objects marked as child may be deleted this way; roots get NotSupportedException
       ''' and must call Delete.
       ''' </summary>
       Friend Overloads Sub DeleteChild()
           If Me.IsChild Then
               Me.MarkDeleted()
           Else
               Throw New NotSupportedException("Invalid for root objects - use Delete instead")
           End If
       End Sub

       ''' <summary>
       ''' Helper for subclasses holding a single child object; it throws through DeleteChild if
       ''' that object was never marked as child.
       ''' </summary>
       Protected Sub DeleteOne2OneChild(ByVal objBO As BusinessBaseDerived)
           objBO.DeleteChild()
       End Sub


       Friend Overloads Sub MarkAsChild()
           MyBase.MarkAsChild()
       End Sub

#End Region

#Region "Validation Rules"
       ''' <summary>
       ''' The object is valid only if its own rules pass and every child reported by
       ''' DBFunctions.IsChildValid is valid too.
       ''' </summary>
       <Browsable(False)> _
       Public Overrides ReadOnly Property IsValid() As Boolean
           Get
               If Me.BrokenRules.IsValid AndAlso _
                   DBFunctions.IsChildValid(Me) Then
                   Return True
               Else
                   Return False
               End If
           End Get
       End Property

       ''' <summary>
       ''' Set only by this class's AddBusinessRules. A subclass override that does not call
       ''' MyBase.AddBusinessRules leaves it False, so BrokenRules runs AddBusinessRules again on
       ''' every access.
       ''' </summary>
       Private mblnAddBusinessRulesCalledOnce As Boolean

       ''' <summary>
       ''' Overridables.
       ''' </summary>
       ''' <remarks>I must confess, I do not like overriden methods and properties without the arguments.
       '''          The reason is that strongly typed standard .Net objects like arrays, collections
       '''          do NOT create new instances of all the items when somebody creates a new instance
       '''          of the array or collection.
       ''' </remarks>
       Protected Overrides Sub AddBusinessRules()
           ' The base version adds no rules; it only records that rule setup has run.
           mblnAddBusinessRulesCalledOnce = True
           ' This methods allows us to have no custom rules.
       End Sub

       ''' <summary>
       ''' Hides the base property so that rules are always added lazily before first use; every
       ''' rule query in this class goes through here.
       ''' </summary>
       Protected ReadOnly Property BrokenRules() As CSLA.BrokenRules
           Get
               If Not mblnAddBusinessRulesCalledOnce Then
                   AddBusinessRules()
               End If
               Return MyBase.BrokenRules
           End Get
       End Property

       Public Overrides ReadOnly Property BrokenRulesString() As String
           Get
               Return BrokenRules.ToString
           End Get
       End Property

       <Browsable(False)> _
       Public Overrides ReadOnly Property BrokenRulesCollection() As CSLA.BrokenRules.RulesCollection
           Get
               Return BrokenRules.GetBrokenRules
           End Get
       End Property

       Public Overloads Overrides Function GetBrokenRulesCollection() As CSLA.BrokenRules.RulesCollection
           Return BrokenRules.GetBrokenRules
       End Function

       ''' <summary>
       ''' Starts with this object's own broken rules, then appends each child's non-empty text on
       ''' a new line. For example, own text "A" and a child of type Address with text "B" give
       ''' "A", CRLF, "Address:", CRLF, "B".
       ''' </summary>
       Public Overrides Function GetBrokenRulesString() As String
           Dim lsb As New StringBuilder
           Dim arrstrBrokenRules() As Object
           Dim nIndex As Int32

           lsb.Append(BrokenRules.ToString)
           ' ScanChildProperties returns the callbacks' results as an array, one element per
           ' child object or collection; Nothing means there was nothing to scan.
           arrstrBrokenRules = DBFunctions.ScanChildProperties(Me, AddressOf DumpAllBrokenRulesForChild, AddressOf DumpAllBrokenRulesForChildCollection)
           If Not arrstrBrokenRules Is Nothing Then
               For nIndex = LBound(arrstrBrokenRules) To UBound(arrstrBrokenRules)
                   If CStr(arrstrBrokenRules(nIndex)) <> "" Then
                       lsb.Append(vbCrLf)
                       lsb.Append(CStr(arrstrBrokenRules(nIndex)))
                   End If
               Next
           End If

           Return lsb.ToString
       End Function

       ''' <summary>
       ''' Recursive through the child's own GetBrokenRulesString, so grandchildren appear too. A
       ''' valid child returns an empty string, which the caller skips.
       ''' </summary>
       Protected Overridable Function DumpAllBrokenRulesForChild(ByVal PropertyValue As BusinessBaseDerived) As Object
           Dim lstrBroken As String
           lstrBroken = PropertyValue.GetBrokenRulesString
           If lstrBroken = "" Then
               Return ""
           Else
               Return PropertyValue.GetType.Name & ":" & vbCrLf & lstrBroken
           End If
       End Function

       ''' <summary>
       ''' Joins the entries of the collection's invalid items with CRLF and gives the collection
       ''' itself no header; returns an empty string when every item is valid.
       ''' </summary>
       Protected Overridable Function DumpAllBrokenRulesForChildCollection(ByVal PropertyValue As BusinessCollectionBaseDerived) As Object
           Dim lwasFirstTime As Boolean
           Dim lbo As BusinessBaseDerived
           Dim lstrBroken As String
           Dim lsb As New StringBuilder

           lwasFirstTime = True
           For Each lbo In PropertyValue
               lstrBroken = CStr(DumpAllBrokenRulesForChild(lbo))
               If lstrBroken <> "" Then
                   If lwasFirstTime Then
                       lwasFirstTime = False
                   Else
                       lsb.Append(vbCrLf)
                   End If
                   lsb.Append(lstrBroken)
               End If
           Next
           Return lsb.ToString
       End Function

       ''' <summary>
       ''' Loads related data into the named property using filters built from this object's
       ''' values. A collection-typed property is replaced by a freshly fetched collection of that
       ''' type. A single-object property fetches a collection of that object's
       ''' BusinessCollectionType and takes its first item; with no rows the property keeps its old
       ''' value. nLevel is passed into the fetch criteria.
       ''' </summary>
       Protected Sub LoadRelatedChildren(ByVal PropertyName As String, Optional ByVal nLevel As Int32 = 0)
           Dim lProperty As PropertyInfo
           Dim lobjNewChild As Object
           Dim lsclBOChild As BusinessBaseDerived
           Dim lscllNewChild As CSLA.Core.SortableCollectionBase

           lProperty = DBFunctions.GetProperty(Me.GetType, PropertyName)
           If lProperty.PropertyType.IsSubclassOf(GetType(CSLA.Core.SortableCollectionBase)) Then
               lobjNewChild = DataPortal.Fetch(New Filters.CriteriaForFilters(lProperty.PropertyType, DBFunctions.GetFiltersForRelatedChildren(Me, PropertyName), nLevel))
               DBFunctions.SetObjectValue(Me, PropertyName, lobjNewChild)
           Else
               ' For the single-object case the property must already hold an instance, and its
               ' BusinessCollectionType must be overridden; the base version returns Nothing.
               lsclBOChild = CType(lProperty.GetValue(Me, Nothing), BusinessBaseDerived)
               lscllNewChild = CType(DataPortal.Fetch(New Filters.CriteriaForFilters(lsclBOChild.BusinessCollectionType, DBFunctions.GetFiltersForRelatedChildren(Me, PropertyName), nLevel)), CSLA.Core.SortableCollectionBase)
               If lscllNewChild.Count > 0 Then
                   DBFunctions.SetObjectValue(Me, PropertyName, CType(lscllNewChild, IList).Item(0))
               End If
           End If
       End Sub

#End Region

#Region " DataPortal "

#Region "Server DataPortal"

       Protected Overrides Sub DataPortal_Create(ByVal Criteria As Object)
           ' Performs only the create-permission check; no values are loaded here.
           DBFunctions.CheckCreateOK(Me.GetType.Name)
       End Sub
     
       Protected Overrides Sub DataPortal_Fetch(ByVal Criteria As Object)
           ' The read permission is checked before loading. Criteria must be a
           ' VelreLor.BusinessObject.Criteria, or the cast throws.
           DBFunctions.CheckReadOK(Me.GetType.Name)
           DBFunctions.LoadObject(Me, CType(Criteria, VelreLor.BusinessObject.Criteria), False)
       End Sub

       ''' <summary>
       ''' Transactional runs the save inside an Enterprise Services transaction under the CSLA
       ''' data portal, so a failure in SaveObject rolls back the whole save.
       ''' </summary>
       <Transactional()> _
       Protected Overrides Sub DataPortal_Update()
           DBFunctions.CheckUpdateOK(Me)
           DBFunctions.SaveObject(Me, Nothing, Nothing)
       End Sub

       <Transactional()> _
       Protected Overrides Sub DataPortal_Delete(ByVal Criteria As Object)
           ' Deletes straight from storage by type and criteria; no loaded object is required.
           DBFunctions.CheckDeleteOK(Me.GetType.Name)
           DBFunctions.DeleteObject(Me.GetType, CType(Criteria, VelreLor.BusinessObject.Criteria))
       End Sub

#End Region

#Region "Client DataPortal"
#End Region

#End Region

#Region "Read properties"
       'following standard code is written in a base class, 
       'used to control read access of propertie('s value).
       Protected Function IsReadOK(ByVal PropertyName As String) As Boolean
           Dim p As CXBusinessPrincipal

           ' Checks apply only under custom authentication, and then the thread principal must be
           ' a CXBusinessPrincipal or the cast throws. A denial just returns False, with no error
           ' raised.
           If DBFunctions.IsCustomAuthentication() Then
               p = CType(System.Threading.Thread.CurrentPrincipal, CXBusinessPrincipal)
               If p.ReadPropertyOK(Me.GetType, PropertyName) Then
                   Return True
               Else
                   Return False
               End If
           Else
               Return True
           End If
       End Function

#End Region

#Region "Write properties"
       'following standard code is written in a base class, 
       'used to control write access of propertie('s value).
       Protected Function IsWriteOK(ByVal PropertyName As String) As Boolean
           Dim p As CXBusinessPrincipal
           Dim e As Exception

           ' Unlike IsReadOK, a denial here raises a custom object error, which
           ' OnCustomObjectError passes up to the parents, instead of throwing. Creating the
           ' security exception also writes it to the event log. Callers should skip the
           ' assignment when this returns False.
           If DBFunctions.IsCustomAuthentication() Then
               p = CType(System.Threading.Thread.CurrentPrincipal, CXBusinessPrincipal)
               If p.WritePropertyOK(Me.GetType, PropertyName, False) Then
                   Return True
               Else
                   e = CXAppSecurityException.NewSecurityException(CXAppSecurityException.SecurityErrorConstant.seNotWritePropertyOK, Me.GetType.Name, PropertyName)
                   OnCustomObjectError(Me.GetType.Name, PropertyName, e)
                   Return False
               End If
           Else
               Return True
           End If
       End Function
#End Region

       ''' <summary>
       ''' Equality by primary key: the types must match exactly, and a new objBO is never equal.
       ''' Properties are scanned from the most derived type up to CSLA.BusinessBase, and only
       ''' those flagged IsPrimaryKey count. Two Nothing keys move on to the next key; one Nothing
       ''' gives False; the first key pair where both are set decides the result. For example,
       ''' OrderID 5 against 5 gives True, and 5 against 6 gives False. With no keys set on either
       ''' side the result is True.
       ''' </summary>
       Public Overloads Function Equals(ByVal objBO As CSLA.BusinessBase) As Boolean
           Dim ltp As System.Type
           Dim lpiProps() As System.Reflection.PropertyInfo
           Dim lpi As System.Reflection.PropertyInfo
           Dim lcxdbf As CXDBFieldAttribute
           Dim lcomp As System.IComparable
           Dim lvalue1, lvalue2 As Object

           If objBO.GetType IsNot Me.GetType Then
               Return False
           End If

           If objBO.IsNew Then
               Return False
           End If
           ltp = objBO.GetType
           While ltp IsNot GetType(CSLA.BusinessBase)
               lpiProps = ltp.GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
               For Each lpi In lpiProps
                   If lpi.DeclaringType Is ltp Then
                       lcxdbf = CXDBFieldAttribute.GetDBFieldInfo(lpi)
                       If Not lcxdbf Is Nothing AndAlso (lcxdbf.Flags And CXDBFieldFlags.IsPrimaryKey) <> 0 Then
                           lvalue1 = lpi.GetValue(objBO, Nothing)
                           lvalue2 = lpi.GetValue(Me, Nothing)
                           If lvalue1 Is Nothing Then
                               If Not lvalue2 Is Nothing Then
                                   Return False
                               End If
                           Else
                               If Not lvalue2 Is Nothing Then
                                   ' Values of different runtime types are unequal; a key value
                                   ' that does not implement IComparable fails the cast below.
                                   If lvalue1.GetType IsNot lvalue2.GetType Then
                                       Return False
                                   Else
                                       lcomp = CType(lvalue1, System.IComparable)
                                       Return lcomp.CompareTo(lvalue2) = 0
                                   End If
                               Else
                                   Return False
                               End If
                           End If
                       End If
                   End If
               Next
               ltp = ltp.BaseType
           End While
           Return True
       End Function

#Region " ToString() "

       Overrides Function ToString() As String

           ' Formatting is delegated to DBFunctions.BOToString; ToDisplay, ToShortDescription and
           ' ToDescription fall back to this.
           Return DBFunctions.BOToString(Me)

       End Function

#End Region

#Region "indexer"
       <Browsable(False), _
          Bindable(False)> _
          Default ReadOnly Property Item(ByVal PropertyName As String) As Object
           Get
               Dim piProp As PropertyInfo

               ' Only public instance properties are found, and the name match is case-sensitive.
               ' An unknown name leaves the getter without a Return, so it yields Nothing.
               piProp = Me.GetType.GetProperty(PropertyName, BindingFlags.Public Or BindingFlags.Instance)
               If Not piProp Is Nothing Then
                   Return piProp.GetValue(Me, Nothing)
               End If
           End Get
       End Property
#End Region

#Region "Raise events from child[ren] to parent(s)"
       ''' <summary>
       ''' Calls the base notification directly, not the override below, so it does not walk up to
       ''' the parents.
       ''' </summary>
       Protected Friend Sub BusinessBaseDirtyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
           MyBase.OnIsDirtyChanged()
       End Sub

       Private Sub BusinessBaseCustomError(ByVal sender As Object, ByVal e As CSLA.Core.CustomObjectErrorEventArgs)
           ' Also uses the base method, so the error is raised on this object only and not passed
           ' up to its parents.
           MyBase.OnCustomObjectError(e.ObjectName, e.PropertyName, e.CustomErr)
       End Sub

#End Region

#Region "Other General Functions"
       ''' <summary>
       ''' The image must actually be a Bitmap or the cast throws; it is saved in its original
       ''' format. ToArray returns only the bytes written, without the stream's spare capacity.
       ''' </summary>
       Protected Function ImageToByteArray(ByVal value As System.Drawing.Image) As Byte()
           Dim oBitmap As Bitmap
           Dim stm As System.IO.MemoryStream

           oBitmap = CType(value, Bitmap)
           stm = New System.IO.MemoryStream
           oBitmap.Save(stm, oBitmap.RawFormat)
           Return stm.ToArray
       End Function

       Protected Function ByteArrayToImage(ByVal value() As Byte) As System.Drawing.Image
           Dim oImg As Image
           Dim stm As System.IO.MemoryStream

           ' The stream is left open, as GDI+ requires for a Bitmap created from a stream while
           ' that Bitmap is in use.
           stm = New System.IO.MemoryStream(value)
           oImg = New Bitmap(stm)
           Return oImg
       End Function
#End Region

#Region " ICXBusinessBase interface "

       ''' <summary>
       ''' Nothing in the base; subclasses return their collection type, which LoadRelatedChildren
       ''' and FillWithParentKeys depend on.
       ''' </summary>
       Overridable ReadOnly Property BusinessCollectionType() As Type Implements ICXBusinessBase.BusinessCollectionType
           Get
               Return Nothing
           End Get
       End Property

       Overridable ReadOnly Property DBCommandTimeOut() As Integer Implements ICXBusinessBase.DBCommandTimeOut
           Get
               Return 0
           End Get
       End Property

       Overridable Function ToDisplay() As String
           Return ToString()
       End Function

       Overridable Function ToShortDescription() As String
           Return ToString()
       End Function

       Overridable Function ToDescription() As String
           Return ToString()
       End Function

#End Region

#Region " Raise events to parent(s) "

       Protected Overrides Sub OnIsDirtyChanged()
           Dim lobjParent As Object

           ' Raises this object's own event first, then notifies the nearest business-object
           ' ancestor, which repeats the step up to the root. A parent that is not a
           ' BusinessBaseDerived is treated as a BusinessCollectionBaseDerived and skipped over
           ' to its own parent. For example, a Line inside the Lines collection of an Order
           ' notifies the Order, and the Order then notifies its own parent.
           MyBase.OnIsDirtyChanged()

           lobjParent = DirectCast(GetParent(), Object)
           If lobjParent Is Nothing Then
               Exit Sub
           End If

           If lobjParent.GetType.IsSubclassOf(GetType(BusinessBaseDerived)) Then
               CType(lobjParent, BusinessBaseDerived).OnIsDirtyChanged()
           Else
               lobjParent = DirectCast(CType(lobjParent, BusinessCollectionBaseDerived).GetParent(), Object)
               If lobjParent Is Nothing Then
                   Exit Sub
               End If
               CType(lobjParent, BusinessBaseDerived).OnIsDirtyChanged()
           End If
       End Sub

       Protected Overrides Sub OnCustomObjectError(ByVal ObjName As String, ByVal Prop As String, ByVal Err As Exception)
           Dim lobjParent As Object

           ' Uses the same upward walk as OnIsDirtyChanged, so an error raised on a deep child
           ' reaches every business-object ancestor.
           MyBase.OnCustomObjectError(ObjName, Prop, Err)

           lobjParent = DirectCast(GetParent(), Object)
           If lobjParent Is Nothing Then
               Exit Sub
           End If

           If lobjParent.GetType.IsSubclassOf(GetType(BusinessBaseDerived)) Then
               CType(lobjParent, BusinessBaseDerived).OnCustomObjectError(ObjName, Prop, Err)
           Else
               lobjParent = DirectCast(CType(lobjParent, BusinessCollectionBaseDerived).GetParent(), Object)
               If lobjParent Is Nothing Then
                   Exit Sub
               End If
               CType(lobjParent, BusinessBaseDerived).OnCustomObjectError(ObjName, Prop, Err)
           End If
       End Sub

#End Region

#Region " Lookup Properties "

       Protected Sub PropertyHasInvalidLookupValue(ByVal PropertyName As String, ByVal Invalid As Boolean)
           Dim lstrMsg As String
           Dim bCheckInvalidLookupValue As Boolean

           Try
               ' A missing or unparseable setting counts as False, and then no rule is asserted
               ' at all.
               bCheckInvalidLookupValue = CBool(VelreLor.Configuration.ConfigurationSettings.AppSettings("CheckInvalidLookupValue"))
           Catch
               bCheckInvalidLookupValue = False
           End Try
           If Not bCheckInvalidLookupValue Then
               Exit Sub
           End If

           lstrMsg = StringResourceManager.GetString("ID_InvalidLookupValue").Replace("{0}", PropertyName)
           ' The rule name is unique per type and property, for example "OrderCustomerIDInvalid".
           ' Invalid = True records the broken rule; False clears it. The message comes from the
           ' resource "ID_InvalidLookupValue", with {0} replaced by the property name.
           BrokenRules.Assert(Me.GetType.Name & PropertyName & "Invalid", lstrMsg, PropertyName, Invalid)
       End Sub

       ''' <summary>
       ''' The base returns Nothing; overrides supply the RowFilter for a given property's lookup
       ''' view.
       ''' </summary>
       Protected Overridable Function FeedLookupFilter(ByVal PropertyName As String) As String
       End Function

       ''' <summary>
       ''' The base returns Nothing; overrides supply the second argument passed to the lookup
       ''' method.
       ''' </summary>
       Protected Overridable Function FeedParameters(ByVal PropertyName As String) As Object()
       End Function

       ''' <summary>
       ''' Calls the named method on the lookup by reflection with two arguments, a call type and
       ''' the FeedParameters result. The method must return a DataSet, whose first table becomes
       ''' the view. Any failure inside Invoke, including a method name that is not found, is
       ''' rethrown as CXAppException around the base exception, which also logs it.
       ''' </summary>
       Protected Overridable Function GetPropertyLookupList(ByVal oLookup As LookupBase, ByVal strMethodName As String, ByVal PropertyName As String, Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.ccCache) As DataView
           Dim ldataReturn As DataSet
           Dim objDataReturn As Object
           Dim dvRet As DataView
           Dim lmethodInfo As MethodInfo
           Dim args(1) As Object

           args(0) = callType
           args(1) = FeedParameters(PropertyName)

           lmethodInfo = oLookup.GetType.GetMethod(strMethodName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance)
           Try
               objDataReturn = lmethodInfo.Invoke(oLookup, args)
           Catch ex As Exception
               Throw New CXAppException("Error occurred when running lookup """ & strMethodName & """.", CType(ex, Exception).GetBaseException())
           End Try
           ldataReturn = CType(objDataReturn, DataSet)
           ' A lookup asked for its cache only gives Nothing while that cache is empty.
           If ldataReturn Is Nothing Then Return Nothing
           ' The view is created over the first table only; any other tables in the DataSet are
           ' ignored.
           dvRet = ldataReturn.DefaultViewManager.CreateDataView(ldataReturn.Tables(0))
           ldataReturn = Nothing
           dvRet.RowFilter = FeedLookupFilter(PropertyName)

           Return dvRet
       End Function


#End Region

#Region " Parent "

       ''' <summary>
       ''' Copies key values from the parent into this child. In the parent's type hierarchy it
       ''' looks for a public property whose type is exactly this object's BusinessCollectionType
       ''' and that carries CXLinkProperty attributes. For each link, the parent property's value
       ''' is written into this object's field for the child property. Only the first such property
       ''' is used. For example, an Order whose Lines property links OrderID to OrderID sets each
       ''' line's OrderID. If BusinessCollectionType is Nothing, nothing is copied.
       ''' </summary>
       Public Sub FillWithParentKeys(ByVal objParent As BusinessBaseDerived)
           Dim type As System.Type
           Dim lBOCollActual As System.Type = BusinessCollectionType
           Dim pi As Reflection.PropertyInfo
           Dim piProps() As Reflection.PropertyInfo
           Dim objActualType As System.Type = Me.GetType

           type = objParent.GetType
           While type IsNot GetType(CSLA.BusinessBase)
               piProps = type.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
               For Each pi In piProps
                   If pi.DeclaringType Is type And pi.PropertyType Is lBOCollActual Then
                       Dim lCXLinkProperty() As CXLinkPropertyAttribute
                       Dim i As Integer
                       lCXLinkProperty = CXLinkPropertyAttribute.GetLinkProperties(pi)
                       If Not lCXLinkProperty Is Nothing Then
                           For i = 0 To UBound(lCXLinkProperty)
                               Dim ldbf As FieldInfo

                               ldbf = DBFunctions.PropertyToField(DBFunctions.GetProperty(objActualType, lCXLinkProperty(i).ChildProperty), Me)
                               ' CallByName reads the parent property late-bound, so a
                               ' ParentProperty name that does not exist fails at run time.
                               ldbf.SetValue(Me, CallByName(objParent, lCXLinkProperty(i).ParentProperty, CallType.Get))
                           Next
                           Exit Sub
                       End If
                   End If
               Next
               type = type.BaseType
           End While

       End Sub

#Region " Parent pointer "
       ''' <summary>
       ''' Excluded from undo snapshots, so CancelEdit never changes which parent a child points
       ''' to.
       ''' </summary>
       <NotUndoable()> Private mParent As Object

       Friend Sub SetParent(ByVal parent As Object)
           ' The child must be marked as child first; SetParentPointerForChildren calls
           ' MarkAsChild before SetParent for this reason.
           If Not Me.IsChild Then Throw New Exception("Parent value can only be set for child objects")
           mParent = parent
       End Sub

       Public Function GetParent() As Object
           Return mParent
       End Function

#End Region

       Private Function NotUndoableField(ByVal Field As System.Reflection.FieldInfo) As Boolean
           Return System.Attribute.IsDefined(Field, GetType(NotUndoableAttribute))
       End Function

       Private Function TypeInheritsFrom(ByVal TypeToCheck As Type, ByVal CheckAgainst As Type) As Boolean
           ' IsSubclassOf is strict, so a type equal to CheckAgainst returns False.
           Return CBool(TypeToCheck.IsSubclassOf(CheckAgainst))
       End Function

       ''' <summary>
       ''' Links only the direct children held in fields: child collections get this object as
       ''' parent, and child objects are first marked as child and then given it. NotUndoable
       ''' fields such as mParent are skipped. Fields are read from the concrete type down to, but
       ''' not including, BusinessBaseDerived. Grandchildren need their own call.
       ''' </summary>
       Protected Sub SetParentPointerForChildren()
           Dim type As System.Type
           Dim Fields() As System.Reflection.FieldInfo
           Dim Field As Reflection.FieldInfo
           Dim FieldValue As Object
           Dim iFieldList As New Hashtable

           type = Me.GetType
           Do
               Fields = type.GetFields(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
               For Each Field In Fields
                   If Field.DeclaringType Is type AndAlso _
                       Not NotUndoableField(Field) Then
                       'The field is from the current class and is undoable
                       FieldValue = Field.GetValue(Me)
                       If TypeInheritsFrom(Field.FieldType, CollectionType) Then
                           'The field is a Business Collection
                           If Not FieldValue Is Nothing Then
                               CType(FieldValue, BusinessCollectionBaseDerived).SetParent(Me)
                           End If
                       ElseIf TypeInheritsFrom(Field.FieldType, BusinessType) Then
                           'The field is a Business Object (non-collection)
                           If Not FieldValue Is Nothing Then
                               CType(FieldValue, BusinessBaseDerived).MarkAsChild()
                               CType(FieldValue, BusinessBaseDerived).SetParent(Me)
                           End If
                       End If
                   End If
               Next
               type = type.BaseType
           Loop While type IsNot BusinessType
       End Sub

#End Region

   End Class

   Public Class CXEventLog
       ''' <summary>
       ''' Stored as integers in the ActionTaken column: uaBrowseByPK is 0 up to uaUpdate, which is
       ''' 4.
       ''' </summary>
       Public Enum UserActionConstants
           uaBrowseByPK
           uaBrowse
           uaInsert
           uaDelete
           uaUpdate
       End Enum

       Public Shared Sub WriteLogEntry(ByVal action As UserActionConstants, ByVal objectName As String)
           Dim iCurrentUserID As Int32
           Dim bLogEntryForUserAction As Boolean

           Try
               ' Logging is off unless the LogEntryForUserAction setting converts to True; a
               ' missing or invalid setting counts as off.
               bLogEntryForUserAction = CBool(VelreLor.Configuration.ConfigurationSettings.AppSettings("LogEntryForUserAction"))
           Catch
               bLogEntryForUserAction = False
           End Try
           If Not bLogEntryForUserAction Then
               Exit Sub
           End If

           Try
               ' Any failure here, such as an identity that is not a CXBusinessIdentity, logs the
               ' action under user ID 0.
               iCurrentUserID = CType(CType(DBFunctions.GetPrincipal().Identity, CXBusinessIdentity).UserID, Int32)
           Catch
               iCurrentUserID = 0
           End Try

           ' Single quotes in the object name are doubled so that the value stays one valid SQL
           ' string literal.
           DatabaseHelper.ExecuteSQL("Insert into _LogEntry (UserID, ActionTaken, ActionObject) Values (" & iCurrentUserID & "," & CInt(action) & ",'" & Replace(objectName, "'", "''") & "')", CommandType.Text)
       End Sub

       Public Enum EventLogConstants
           elNone
           elEventLog
           elLogFile
       End Enum

       Public Shared Sub WriteEntry(ByVal message As String)

           Dim iLogType As EventLogConstants

           Try
               ' The setting is converted through its integer value, so "1" selects elEventLog
               ' and "2" selects elLogFile; a missing or non-numeric value falls back to elNone,
               ' which writes nothing.
               iLogType = CType(VelreLor.Configuration.ConfigurationSettings.AppSettings("EventLogType"), EventLogConstants)
           Catch
               iLogType = EventLogConstants.elNone
           End Try

           Select Case iLogType
               Case EventLogConstants.elEventLog
                   EventLog.WriteEntry("VelreLor generated applications", ProcessMessage(message))
               Case EventLogConstants.elLogFile
                   LogToFile(message)
           End Select

       End Sub

       ''' <summary>
       ''' Builds a header with the local time, its parts not zero-padded, then the message and the
       ''' current user's name. Date.Compare returns only -1, 0 or 1, so the GMT part shows the
       ''' sign of the local offset, such as "(GMT +1)" east of UTC or "(GMT -1)" west of it.
       ''' </summary>
       Private Shared Function ProcessMessage(ByVal message As String) As String
           Dim lintsgn As Int32
           Dim lstrsgn As String
           Dim lstr As New StringBuilder

           lintsgn = Date.Compare(DateTime.Now, DateTime.UtcNow)
           If lintsgn > 0 Then
               lstrsgn = "+"
           Else
               lstrsgn = ""
           End If

           lstr.Append(DateTime.Now.Year.ToString & "." & DateTime.Now.Month.ToString & "." & DateTime.Now.Day.ToString & " @ " _
                & DateTime.Now.Hour.ToString & ":" & DateTime.Now.Minute.ToString & ":" & DateTime.Now.Second.ToString _
                & " (GMT " & lstrsgn & lintsgn.ToString & ")" & vbCrLf)
           lstr.Append("## Message:" & message & vbCrLf)
           lstr.Append("## Current User:" & System.Threading.Thread.CurrentPrincipal.Identity.Name)

           Return lstr.ToString
       End Function

       Private Shared Sub LogToFile(ByVal message As String)
           Dim lstrFileName As String
           Dim lwriter As IO.StreamWriter

           lstrFileName = VelreLor.Configuration.ConfigurationSettings.AppSettings("EventLogFile")
           Try
               ' Appends to the file named by the EventLogFile setting, with a blank line before
               ' each entry; every error, including a missing setting, is swallowed.
               lwriter = New IO.StreamWriter(lstrFileName, True)
               lwriter.WriteLine("")
               lwriter.WriteLine(ProcessMessage(message))
               lwriter.Close()
           Catch
               'prevent any errors
           End Try
       End Sub
   End Class

   ''' <summary>
   ''' Every constructor writes to CXEventLog, so creating this exception logs it even if it is
   ''' never thrown.
   ''' </summary>
   Public Class CXAppException
       Inherits System.ApplicationException

       Private mstrMessage As String

       Sub New()
           MyBase.New()
           ' Other constructors chain here, so each construction first logs this generic line.
           CXEventLog.WriteEntry("An unexpected error occurred.")
       End Sub

       ''' <summary>
       ''' Produces two log entries: the generic line, then the message.
       ''' </summary>
       Sub New(ByVal message As String)
           Me.New()
           mstrMessage = message
           CXEventLog.WriteEntry(message)
       End Sub

       Sub New(ByVal message As String, ByVal innerException As System.Exception)
           ' The inner exception is kept as InnerException, and Message joins the message and the
           ' inner message with CRLF; this logs three entries.
           MyBase.New(message, innerException)
           CXEventLog.WriteEntry("An unexpected error occurred.")
           mstrMessage = message
           CXEventLog.WriteEntry(message)

           If Not innerException Is Nothing Then
               CXEventLog.WriteEntry(CType(innerException.Message, String).ToString)
           End If
       End Sub

       Public Overrides ReadOnly Property Message() As String
           Get
               If Me.InnerException Is Nothing Then
                   Return mstrMessage
               Else
                   Return mstrMessage & vbCrLf & Me.InnerException.Message
               End If
           End Get

       End Property

       ''' <summary>
       ''' Lets subclasses set the text after construction, as CXAppSecurityException does.
       ''' </summary>
       Protected Sub SetCustomMessage(ByVal Msg As String)
           mstrMessage = Msg
       End Sub

       Public Overrides Function ToString() As String
           If Me.InnerException Is Nothing Then
               Return MyBase.ToString
           Else
               Return mstrMessage & vbCrLf & Me.InnerException.ToString
           End If
       End Function
   End Class

#Region " CXAppSecurityException "

   Public Class CXAppSecurityException
       Inherits CXAppException

       Public Enum SecurityErrorConstant
           seNotReadOK
           seNotWriteOK
           seNotInsertOK
           seNotDeleteOK
           seNotCreateOK
           seNotReadPropertyOK
           seNotWritePropertyOK
       End Enum

       ''' <summary>
       ''' The parameterless base constructor runs first and logs its generic line. The text must
       ''' be set before WriteEntry so that Message holds it when logged.
       ''' </summary>
       Public Sub New(ByVal iError As SecurityErrorConstant, ByVal sObjectName As String, Optional ByVal sPropertyName As String = "")
           SetCustomMessage(ErrorToMessage(iError, sObjectName, sPropertyName))
           CXEventLog.WriteEntry(Me.Message)
       End Sub

       ''' <summary>
       ''' Object-level and property-level codes share the same resource texts. For example,
       ''' seNotWritePropertyOK with "Order" and "Qty" gives the CannotWrite text, two carriage
       ''' returns, the ObjectName text plus "Order", then CRLF and the PropertyName text plus
       ''' "Qty".
       ''' </summary>
       Private Function ErrorToMessage(ByVal iError As SecurityErrorConstant, ByVal sObjectName As String, Optional ByVal sPropertyName As String = "") As String
           Dim sb As New StringBuilder

           Select Case iError
               Case SecurityErrorConstant.seNotCreateOK
                   sb.Append(DBFunctions.StringResMgr.GetString("CannotCreate"))
               Case SecurityErrorConstant.seNotDeleteOK
                   sb.Append(DBFunctions.StringResMgr.GetString("CannotDelete"))
               Case SecurityErrorConstant.seNotInsertOK
                   sb.Append(DBFunctions.StringResMgr.GetString("CannotInsert"))
               Case SecurityErrorConstant.seNotReadOK
                   sb.Append(DBFunctions.StringResMgr.GetString("CannotRead"))
               Case SecurityErrorConstant.seNotWriteOK
                   sb.Append(DBFunctions.StringResMgr.GetString("CannotWrite"))
               Case SecurityErrorConstant.seNotReadPropertyOK
                   sb.Append(DBFunctions.StringResMgr.GetString("CannotRead"))
               Case SecurityErrorConstant.seNotWritePropertyOK
                   sb.Append(DBFunctions.StringResMgr.GetString("CannotWrite"))
           End Select

           ' This Append overload repeats the character, so two carriage returns separate the
           ' reason from the object name.
           sb.Append(ControlChars.Cr, 2)
           sb.Append(DBFunctions.StringResMgr.GetString("ObjectName") & sObjectName)
           If sPropertyName <> "" Then
               sb.Append(vbCrLf)
               sb.Append(DBFunctions.StringResMgr.GetString("PropertyName") & sPropertyName)
           End If
           Return sb.ToString
       End Function

       ''' <summary>
       ''' Factory used by IsWriteOK; the returned exception has already been logged by its
       ''' constructor.
       ''' </summary>
       Public Shared Function NewSecurityException(ByVal iError As SecurityErrorConstant, ByVal sObjectName As String, Optional ByVal sPropertyName As String = "") As CXAppSecurityException
           Return New CXAppSecurityException(iError, sObjectName, sPropertyName)
       End Function

   End Class

#End Region
