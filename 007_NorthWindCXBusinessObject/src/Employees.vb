Option Strict Off
Option Explicit On

Imports VelreLor.BusinessObject

''' <summary>
''' Base class that maps the Employees table onto properties. It is MustInherit, so the Employees
''' subclass below is the type that Criteria, the casts and the factory methods use. Each string and
''' ReportsTo setter follows one pattern: check write access, skip unchanged values, store, run that
''' property's rules and mark it dirty. The two date pairs differ in that the Object-typed property
''' funnels through its Text property.
''' </summary>
<Serializable()> _
<CustomAttribute.CXDBTable(TableName:="Employees", SelectFromClause:="Employees ")> _
Public MustInherit Class EmployeesBase_

	Inherits BusinessBaseDerived

	' The following class declarations are NOT required for use during design time.
	' They are used to automatically generate the code for this class.

	' <classDeclarations>
	<CustomAttribute.CXPropertyVar(PropertyName:="EmployeeID")> Protected mlngEmployeeID As Int32
	''' <summary>
	''' Starting every string field at an empty string means a newly created object reports empty
	''' text rather than Nothing. This is also the value the NullValue("") attributes name for these
	''' columns.
	''' </summary>
	<CustomAttribute.CXPropertyVar(PropertyName:="LastName")> Protected mstrLastName As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="FirstName")> Protected mstrFirstName As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="Title")> Protected mstrTitle As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="TitleOfCourtesy")> Protected mstrTitleOfCourtesy As String = CStr("")
	''' <summary>
	''' SmartDate holds each date, and the BirthDateText and HireDateText properties expose it as
	''' text. An empty text is how the BirthDate and HireDate properties recognise a missing date.
	''' </summary>
	<CustomAttribute.CXPropertyVar(PropertyName:="BirthDate")> Protected mdtmBirthDate As CSLA.SmartDate = New CSLA.SmartDate()
	<CustomAttribute.CXPropertyVar(PropertyName:="HireDate")> Protected mdtmHireDate As CSLA.SmartDate = New CSLA.SmartDate()
	<CustomAttribute.CXPropertyVar(PropertyName:="Address")> Protected mstrAddress As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="City")> Protected mstrCity As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="Region")> Protected mstrRegion As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="PostalCode")> Protected mstrPostalCode As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="Country")> Protected mstrCountry As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="HomePhone")> Protected mstrHomePhone As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="Extension")> Protected mstrExtension As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="Photo")> Protected mstrPhoto As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="Notes")> Protected mstrNotes As String = CStr("")
	<CustomAttribute.CXPropertyVar(PropertyName:="ReportsTo")> Protected mlngReportsTo As Int32
	<CustomAttribute.CXPropertyVar(PropertyName:="EmployeeIDOLD___")> Protected mlngEmployeeIDOLD___ As Int32
	' </classDeclarations>

	Protected Sub New()
		MyBase.New()
		SetParentPointerForChildren()
	End Sub

	''' <summary>
	''' Plain protected field accessor with no access check, rule run or dirty marking, unlike the
	''' public properties below.
	''' </summary>
	Protected Overridable Property EmployeeIDOLD___() As Int32
		Get
			Return mlngEmployeeIDOLD___
		End Get
		Set(ByVal Value As Int32)
			mlngEmployeeIDOLD___ = Value
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_EmployeeID")> _
	<CustomAttribute.CXDBField(DBFieldName:="EmployeeID", DataType:=3, Size:=4, _
	 Flags:=CType(58, CustomAttribute.CXDBFieldFlags))> _
	Public Overridable ReadOnly Property EmployeeID() As Int32
		Get
			If IsReadOK("EmployeeID") Then
				Return mlngEmployeeID
			End If
		End Get
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_LastName")> _
	<CustomAttribute.CXDBField(DBFieldName:="LastName", DataType:=202, Size:=20)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property LastName() As String
		Get
			' If read access is denied, the getter falls through and returns Nothing for the
			' string, not the stored value.
			If IsReadOK("LastName") Then
				Return mstrLastName
			End If
		End Get
		Set(ByVal Value As String)
			' A write without permission is silently ignored: the field keeps its old value, and
			' no rules run or dirty flag is set.
			If Not IsWriteOK("LastName") Then Exit Property
			' Object.Equals makes a repeated assignment a no-op, so writing "Smith" over "Smith"
			' runs no rules and leaves the object clean. Nothing and an empty string are not equal
			' here, so assigning Nothing over "" counts as a change.
			If Not Object.Equals(mstrLastName, Value) Then
				mstrLastName = Value

				' Rules run before MarkDirty and are skipped entirely while mblnIgnoreCheckRules
				' is set. In that case, a too-long value stays stored with no broken rule recorded
				' until the rules are next checked.
				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("LastName")
				MarkDirty("LastName")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_FirstName")> _
	<CustomAttribute.CXDBField(DBFieldName:="FirstName", DataType:=202, Size:=10)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property FirstName() As String
		Get
			If IsReadOK("FirstName") Then
				Return mstrFirstName
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("FirstName") Then Exit Property
			If Not Object.Equals(mstrFirstName, Value) Then
				mstrFirstName = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("FirstName")
				MarkDirty("FirstName")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_Title")> _
	<CustomAttribute.CXDBField(DBFieldName:="Title", DataType:=202, Size:=30)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property Title() As String
		Get
			If IsReadOK("Title") Then
				Return mstrTitle
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("Title") Then Exit Property
			If Not Object.Equals(mstrTitle, Value) Then
				mstrTitle = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("Title")
				MarkDirty("Title")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_TitleOfCourtesy")> _
	<CustomAttribute.CXDBField(DBFieldName:="TitleOfCourtesy", DataType:=202, Size:=25)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property TitleOfCourtesy() As String
		Get
			If IsReadOK("TitleOfCourtesy") Then
				Return mstrTitleOfCourtesy
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("TitleOfCourtesy") Then Exit Property
			If Not Object.Equals(mstrTitleOfCourtesy, Value) Then
				mstrTitleOfCourtesy = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("TitleOfCourtesy")
				MarkDirty("TitleOfCourtesy")
			End If
		End Set
	End Property

	''' <summary>
	''' Access checks, rule runs and dirty marking for BirthDate all go through this text property,
	''' using the "BirthDate" name. The unchanged-value test compares against the SmartDate's
	''' current Text, not against a parsed date.
	''' </summary>
	Public Overridable Property BirthDateText() As String
		Get
			If IsReadOK("BirthDate") Then
				Return mdtmBirthDate.Text
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("BirthDate") Then Exit Property
			If Not Object.Equals(mdtmBirthDate.Text, Value) Then
				mdtmBirthDate.Text = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("BirthDate")
				MarkDirty("BirthDate")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_BirthDate")> _
	<CustomAttribute.CXDBField(DBFieldName:="BirthDate", DataType:=7, Size:=8)> _
	<CustomAttribute.IsDateType()> _
	<System.ComponentModel.Editor(GetType(VelreLor.BusinessObject.Design.CXSmartDateEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Overridable Property BirthDate() As Object
		Get
			' Reading through BirthDateText applies its access check. A denied read returns
			' Nothing, which equals String.Empty in VB string comparison, so the getter then
			' reports DBNull.
			Dim str As String = BirthDateText
			If str = String.Empty Then
				Return DBNull.Value
			Else
				Return str
			End If
		End Get
		Set(ByVal Value As Object)
			' Any value that IsDate rejects, such as DBNull, Nothing or "abc", clears the date by
			' setting empty text. For example, assigning DBNull to an already empty date leaves
			' the text equal to "", so nothing is marked dirty.
			If IsDate(Value) Then
				BirthDateText = CStr(Value)
			Else
				BirthDateText = String.Empty
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as BirthDateText, guarded and rule-checked under the "HireDate" name.
	''' </summary>
	Public Overridable Property HireDateText() As String
		Get
			If IsReadOK("HireDate") Then
				Return mdtmHireDate.Text
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("HireDate") Then Exit Property
			If Not Object.Equals(mdtmHireDate.Text, Value) Then
				mdtmHireDate.Text = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("HireDate")
				MarkDirty("HireDate")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_HireDate")> _
	<CustomAttribute.CXDBField(DBFieldName:="HireDate", DataType:=7, Size:=8)> _
	<CustomAttribute.IsDateType()> _
	<System.ComponentModel.Editor(GetType(VelreLor.BusinessObject.Design.CXSmartDateEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Overridable Property HireDate() As Object
		Get
			Dim str As String = HireDateText
			If str = String.Empty Then
				Return DBNull.Value
			Else
				Return str
			End If
		End Get
		Set(ByVal Value As Object)
			If IsDate(Value) Then
				HireDateText = CStr(Value)
			Else
				HireDateText = String.Empty
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_Address")> _
	<CustomAttribute.CXDBField(DBFieldName:="Address", DataType:=202, Size:=60)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property Address() As String
		Get
			If IsReadOK("Address") Then
				Return mstrAddress
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("Address") Then Exit Property
			If Not Object.Equals(mstrAddress, Value) Then
				mstrAddress = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("Address")
				MarkDirty("Address")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_City")> _
	<CustomAttribute.CXDBField(DBFieldName:="City", DataType:=202, Size:=15)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property City() As String
		Get
			If IsReadOK("City") Then
				Return mstrCity
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("City") Then Exit Property
			If Not Object.Equals(mstrCity, Value) Then
				mstrCity = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("City")
				MarkDirty("City")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_Region")> _
	<CustomAttribute.CXDBField(DBFieldName:="Region", DataType:=202, Size:=15)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property Region() As String
		Get
			If IsReadOK("Region") Then
				Return mstrRegion
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("Region") Then Exit Property
			If Not Object.Equals(mstrRegion, Value) Then
				mstrRegion = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("Region")
				MarkDirty("Region")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_PostalCode")> _
	<CustomAttribute.CXDBField(DBFieldName:="PostalCode", DataType:=202, Size:=10)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property PostalCode() As String
		Get
			If IsReadOK("PostalCode") Then
				Return mstrPostalCode
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("PostalCode") Then Exit Property
			If Not Object.Equals(mstrPostalCode, Value) Then
				mstrPostalCode = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("PostalCode")
				MarkDirty("PostalCode")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_Country")> _
	<CustomAttribute.CXDBField(DBFieldName:="Country", DataType:=202, Size:=15)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property Country() As String
		Get
			If IsReadOK("Country") Then
				Return mstrCountry
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("Country") Then Exit Property
			If Not Object.Equals(mstrCountry, Value) Then
				mstrCountry = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("Country")
				MarkDirty("Country")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_HomePhone")> _
	<CustomAttribute.CXDBField(DBFieldName:="HomePhone", DataType:=202, Size:=24)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property HomePhone() As String
		Get
			If IsReadOK("HomePhone") Then
				Return mstrHomePhone
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("HomePhone") Then Exit Property
			If Not Object.Equals(mstrHomePhone, Value) Then
				mstrHomePhone = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("HomePhone")
				MarkDirty("HomePhone")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_Extension")> _
	<CustomAttribute.CXDBField(DBFieldName:="Extension", DataType:=202, Size:=4)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property Extension() As String
		Get
			If IsReadOK("Extension") Then
				Return mstrExtension
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("Extension") Then Exit Property
			If Not Object.Equals(mstrExtension, Value) Then
				mstrExtension = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("Extension")
				MarkDirty("Extension")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_Photo")> _
	<CustomAttribute.CXDBField(DBFieldName:="Photo", DataType:=202, Size:=100)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property Photo() As String
		Get
			If IsReadOK("Photo") Then
				Return mstrPhoto
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("Photo") Then Exit Property
			If Not Object.Equals(mstrPhoto, Value) Then
				mstrPhoto = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("Photo")
				MarkDirty("Photo")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_Notes")> _
	<CustomAttribute.CXDBField(DBFieldName:="Notes", DataType:=203, Size:=536870910)> _
	<CustomAttribute.NullValue("")> _
	Public Overridable Property Notes() As String
		Get
			If IsReadOK("Notes") Then
				Return mstrNotes
			End If
		End Get
		Set(ByVal Value As String)
			If Not IsWriteOK("Notes") Then Exit Property
			If Not Object.Equals(mstrNotes, Value) Then
				mstrNotes = Value

				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("Notes")
				MarkDirty("Notes")
			End If
		End Set
	End Property

	<CustomAttribute.BusinessProperty("ID_cap_Employees_ReportsTo")> _
	<CustomAttribute.CXDBField(DBFieldName:="ReportsTo", DataType:=3, Size:=4)> _
	<CustomAttribute.NullValue(0)> _
	Public Overridable Property ReportsTo() As Int32
		Get
			If IsReadOK("ReportsTo") Then
				Return mlngReportsTo
			End If
		End Get
		Set(ByVal Value As Int32)
			If Not IsWriteOK("ReportsTo") Then Exit Property
			
			' Starts False, so every path that fails to locate the value in the lookup ends with
			' the property flagged invalid.
			Dim blnValueFound As Boolean
			
			If Not Object.Equals(mlngReportsTo, Value) Then
				mlngReportsTo = Value
				' When no LookupObject is attached, the search is skipped and the value is always
				' flagged invalid. This happens even though GetReportsToLookupList could build its
				' own Lookup.
				If Not LookupObject Is Nothing Then
					' Passes call type 3 rather than the method's default of 0.
					Dim oDV As DataView = Me.GetReportsToLookupList(CXLookupCallTypeConstants.ccCacheOnly)

					If Not oDV Is Nothing Then
						Dim iRow As Integer

						' dvTemp refers to the same DataView as oDV, so the sort set here changes
						' the view that GetReportsToLookupList returned.
						Dim dvTemp As DataView = oDV
						' DataView.Find searches only on the sort key, so the view must first be
						' sorted by its first column, which is taken to hold the employee IDs. For
						' a list holding IDs 2 and 5, setting 5 gives a row index, while 7 gives
						' -1.
						dvTemp.Sort = dvTemp.Table.Columns(0).ColumnName
						iRow = dvTemp.Find(mlngReportsTo)
						If iRow <> -1 Then
							blnValueFound = True

							' The invalid-lookup flag is cleared only when the value is found, so
							' a previous invalid mark for ReportsTo is removed here.
							Me.PropertyHasInvalidLookupValue("ReportsTo", False)
						End If
						
						' Resets the shared view to unsorted after the search.
						dvTemp.Sort = String.Empty
						dvTemp = Nothing
					End If
				End If
			
				' A zero ReportsTo is flagged like any other value if the list has no row 0, even
				' though 0 is declared as this column's NullValue.
				If Not blnValueFound Then
					Me.PropertyHasInvalidLookupValue("ReportsTo", True)
				End If
			
				' The lookup flag is updated before the rules run, and both happen only when the
				' value actually changed.
				If mblnIgnoreCheckRules = False Then BrokenRules.CheckRules("ReportsTo")
				MarkDirty("ReportsTo")
			End If
			
		End Set
	End Property

	Public Overridable ReadOnly Property Age() As Long
		Get
			Dim lngRetVal As Long
			Return lngRetVal
		End Get
	End Property

	''' <summary>
	''' Tells the framework which collection class holds lists of these objects.
	''' </summary>
	Public Overrides ReadOnly Property BusinessCollectionType() As System.Type
		Get
			Return GetType(Employeeses)
		End Get
	End Property

	''' <summary>
	''' Builds a Criteria for the Employees type keyed on the EmployeeID field and hands it to the
	''' CSLA data portal. The result is cast back to Employees, and nLevel is passed through
	''' unchanged.
	''' </summary>
	Public Overloads Shared Function Fetch(ByVal vEmployeeID As Int32, Optional ByVal nLevel As Int32 = 0) As Employees
		Dim objReturn As Employees
		objReturn = CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Criteria(GetType(Employees), nLevel, "EmployeeID", vEmployeeID)), Employees)
		Return objReturn
	End Function

	''' <summary>
	''' Sends exactly the same criteria as Fetch, so the two return equivalent objects.
	''' </summary>
	Public Overloads Shared Function Load(ByVal vEmployeeID As Int32, Optional ByVal nLevel As Int32 = 0) As Employees
		Dim objReturn As Employees
		objReturn = CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Criteria(GetType(Employees), nLevel, "EmployeeID", vEmployeeID)), Employees)
		Return objReturn
	End Function

	''' <summary>
	''' List loading is delegated to the collection's base class. The filters, or in LoadListFromObj
	''' the example object, are passed straight through with nLevel.
	''' </summary>
	Public Overloads Shared Function LoadList(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Int32 = 0) As Employeeses
		Return EmployeesesBase_.Fetch(_Filters, nLevel)
	End Function

	Public Overloads Shared Function LoadListFromObj(ByVal obj As Employees, Optional ByVal nLevel As Int32 = 0) As Employeeses
		Return EmployeesesBase_.Fetch(obj, nLevel)
	End Function

	''' <summary>
	''' Deletes by key through the data portal without loading the object first, using the same
	''' EmployeeID criteria shape as Fetch.
	''' </summary>
	Public Overloads Shared Sub Delete(ByVal vEmployeeID As Int32, Optional ByVal nLevel As Int32 = 0)
		CSLA.DataPortal.Delete(New VelreLor.BusinessObject.Criteria(GetType(Employees), nLevel, "EmployeeID", vEmployeeID))
	End Sub

	''' <summary>
	''' Creates a new object through the data portal with level 0 and no key value. This is the
	''' public way to get a new instance, since the constructors are protected.
	''' </summary>
	Public Overloads Shared Function NewEmployees() As Employees
		Dim objReturn As Employees
		objReturn = CType(CSLA.DataPortal.Create(New VelreLor.BusinessObject.Criteria(GetType(Employees), 0)), Employees)
		Return objReturn
	End Function

	''' <summary>
	''' The caller's where-clause text is handed unchanged to the collection fetch.
	''' </summary>
	Public Overloads Shared Function LoadListByWhereSQL(ByVal strWhereClause As String, Optional ByVal nLevel As Int32 = 0) As Employeeses
		Dim objReturn As Employeeses
		objReturn = EmployeesesBase_.Fetch(strWhereClause, nLevel)
		Return objReturn
	End Function

	''' <summary>
	''' Registers a maximum-length rule for every string column, with limits equal to the CXDBField
	''' Size values. A column size changed in one place must be changed in the other. The dates and
	''' ReportsTo have no rule here; ReportsTo is checked through the lookup flag in its setter
	''' instead.
	''' </summary>
	Protected Overrides Sub AddBusinessRules()
		MyBase.AddBusinessRules()

		With BrokenRules
			' The rules are evaluated against this instance, so the target is set before any rule
			' is added.
			.SetTargetObject(Me)
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "LastName", New MaxLengthArgs("LastName", 20))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "FirstName", New MaxLengthArgs("FirstName", 10))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "Title", New MaxLengthArgs("Title", 30))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "TitleOfCourtesy", New MaxLengthArgs("TitleOfCourtesy", 25))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "Address", New MaxLengthArgs("Address", 60))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "City", New MaxLengthArgs("City", 15))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "Region", New MaxLengthArgs("Region", 15))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "PostalCode", New MaxLengthArgs("PostalCode", 10))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "Country", New MaxLengthArgs("Country", 15))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "HomePhone", New MaxLengthArgs("HomePhone", 24))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "Extension", New MaxLengthArgs("Extension", 4))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "Photo", New MaxLengthArgs("Photo", 100))
			.AddRule(New CSLA.BrokenRules.RuleHandler(AddressOf ValidationRulesBase.rlMaxFieldLength), "Notes", New MaxLengthArgs("Notes", 536870910))

			' Runs all registered rules once so that existing values are checked immediately. Like
			' the per-property checks, this is skipped when mblnIgnoreCheckRules is set.
			If mblnIgnoreCheckRules = False Then .CheckRules()
		End With
	End Sub

	''' <summary>
	''' Strings for this object come from the shared resource manager held in mGlobal.
	''' </summary>
	Protected Overrides ReadOnly Property StringResourceManager() As System.Resources.ResourceManager
		Get
			Return mGlobal.gResourceManager
		End Get
	End Property

	''' <summary>
	''' Wraps each property descriptor in BusinessPropertyDescriptor, so this object's properties
	''' use that descriptor type.
	''' </summary>
	Protected Overrides Function CustomPropertyDescriptor(ByVal oProp As System.ComponentModel.PropertyDescriptor) As VelreLor.BusinessObject.BusinessPropertyBaseDescriptor
		Return New BusinessPropertyDescriptor(oProp)
	End Function

	''' <summary>
	''' Supplies the candidate managers for ReportsTo by asking the lookup for "GetEmployeeList". It
	''' uses the attached LookupObject when there is one and otherwise a new Lookup, so it works
	''' even when the ReportsTo setter skips validation.
	''' </summary>
	Public Overridable Function GetReportsToLookupList(Optional ByVal callType As VelreLor.BusinessObject.CXLookupCallTypeConstants = CType(0, VelreLor.BusinessObject.CXLookupCallTypeConstants)) As DataView
		
		Dim objLookup As LookupBase
		
		If LookupObject Is Nothing Then
			objLookup = New Lookup()
		Else
			objLookup = LookupObject
		End If
		
		Return GetPropertyLookupList(objLookup, "GetEmployeeList", "ReportsTo", callType)
	End Function
End Class

''' <summary>
''' Concrete class that the factory methods and Criteria name. Customisations that override the base
''' members belong here.
''' </summary>
<Serializable()> _
Public Class Employees
	Inherits EmployeesBase_

	''' <summary>
	''' Protected, so outside code obtains instances only through NewEmployees, Fetch or Load.
	''' </summary>
	Protected Sub New()
		MyBase.New()
	End Sub

End Class
