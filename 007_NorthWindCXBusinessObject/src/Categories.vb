Imports CSLA
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters

	''' <summary> Implements Categories collection class. </summary>
<Serializable()> _
Public MustInherit Class CategoriesBase_
    Inherits BusinessCollectionBaseDerived
#Region "Business Collection Type"

    Public Overrides ReadOnly Property BusinessType() As Type
        Get
            Return GetType(Category)
        End Get
    End Property
    ''' <summary>
    ''' Casts each list entry to Category, the type that BusinessType names.
    ''' </summary>
    Public Overridable Default ReadOnly Property Item(ByVal Index As Integer) As Category
        Get
            Return CType(MyBase.List(Index), Category)
        End Get
    End Property
    ''' <summary>
    ''' Searches linearly through the CategoryID getter and returns the first match, or Nothing if
    ''' there is none. If reads are denied, every item reports 0, so a lookup of 0 then returns the
    ''' first item.
    ''' </summary>
    Public Overridable ReadOnly Property ItemByPK(ByVal vCategoryID As Int32) As Category
        Get
            Dim objBO As Category
            For Each objBO In MyBase.List
                If Object.Equals(objBO.CategoryID, vCategoryID) Then
                    Return objBO
                End If
            Next
            Return Nothing
        End Get
    End Property
    Public Overridable Overloads Sub Add(ByVal objBO As Category)
        AddtoList(objBO)
    End Sub
    ''' <summary>
    ''' Fetches the category through the data portal at level 0 before adding it, so an ID already
    ''' present still costs a fetch before AddtoList throws.
    ''' </summary>
    Public Overridable Overloads Sub Add(ByVal vCategoryID As Int32)
        AddtoList(CategoryBase_.Fetch(vCategoryID, 0))
    End Sub
    ''' <summary>
    ''' Rejects an object already in the list, as judged by Contains with Equals, by throwing
    ''' "Category already assigned".
    ''' </summary>
    Protected Overridable Overloads Sub AddtoList(ByVal objBO As Category)
        If Not Contains(objBO) Then
            MyBase.List.Add(objBO)
        Else
            Throw New Exception("Category already assigned")
        End If
    End Sub
    Public Overridable Overloads Sub Remove(ByVal objBO As Category)
        MyBase.List.Remove(objBO)
    End Sub
    ''' <summary>
    ''' Stops right after the first match, because continuing the For Each after Remove would
    ''' enumerate a modified list.
    ''' </summary>
    Public Overridable Overloads Sub Remove(ByVal vCategoryID As Int32)
        Dim objBO As Category
        For Each objBO In MyBase.List
            If Object.Equals(objBO.CategoryID, vCategoryID) Then
                Remove(objBO)
                Exit Sub
            End If
        Next
    End Sub
    Public Overloads Function Contains(ByVal objBO As Category) As Boolean
        Dim objBusBase As Category
        For Each objBusBase In MyBase.List
            If objBusBase.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Both ContainsDeleted overloads search deletedList instead of the live List, so they find
    ''' items held there rather than current members.
    ''' </summary>
    Public Overloads Function ContainsDeleted(ByVal objBO As Category) As Boolean
        Dim objBusBase As Category
        For Each objBusBase In MyBase.deletedList
            If objBusBase.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Overloads Function Contains(ByVal vCategoryID As Int32) As Boolean
        Dim objBO As Category
        For Each objBO In MyBase.List
            If Object.Equals(objBO.CategoryID, vCategoryID) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overloads Function ContainsDeleted(ByVal vCategoryID As Int32) As Boolean
        Dim objBO As Category
        For Each objBO In MyBase.deletedList
            If Object.Equals(objBO.CategoryID, vCategoryID) Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

	#Region " Authorization Rules "

		Protected Sub New()
			' Insert code to set additional properties here.
			MyBase.AllowRemove = True
			MyBase.AllowNew = True
			MyBase.AllowEdit = True
			MyBase.AllowFind = True
			MyBase.AllowSort = True
		End Sub
		#End Region 
		
		#Region " Data Access Methods "

#Region " Factory Methods "


		''' <summary>
		''' Builds an empty collection directly, without the data portal. Friend limits callers to
		''' this assembly.
		''' </summary>
		Friend Overloads Shared Function NewCategories() As Categories
			return New Categories()
		End Function
		
		''' <summary>
		''' Each Fetch overload wraps its input in a criteria object typed to Categories and casts
		''' the data portal result back. Shadows hides base members named Fetch.
		''' </summary>
		Public Shared Shadows Function Fetch( _
					ByVal _Filters As CXFilters, _
					Optional ByVal nLevel As Int32 = 0) As Categories
          Return CType(DataPortal.Fetch(New Filters.CriteriaForFilters(GetType(Categories), _Filters, nLevel)), Categories)
			        End Function

		Public Shared Shadows Function Fetch( _
					ByVal strWhereClause As String, _
					Optional ByVal nLevel As Int32 = 0) As Categories
				Return CType(DataPortal.Fetch(New Filters.CriteriaForWhereClause(GetType(Categories), strWhereClause, nLevel)), Categories)
			End Function

		Public Shared Shadows Function Fetch( _
				ByVal obj As Category, _
				Optional ByVal nLevel As Int32 = 0) As Categories
			' A new object is wrapped in its own one-item collection instead of being queried.
			' Otherwise MakeFilters builds filters from obj and the filter overload runs.
			If obj.IsNew Then
				Dim objReg As Categories = New Categories()
				objReg.Add(obj)
				Return objReg
			End	If
			Return Fetch(VelreLor.BusinessObject.BusinessCollectionBaseDerived.MakeFilters(obj), nLevel)
		End Function
		
#End Region


	#End Region
	End Class

	''' <summary> Implements Categories collection class. </summary>
	<Serializable()> _
	Public Class Categories
		Inherits CategoriesBase_

		Public Sub New()
		End Sub
	End Class
