Imports System.ComponentModel
Imports CSLA.Core

''' <summary>
''' Wrapper for the editable collection, exposes index of an object of the collection as a property
''' </summary>
''' <remarks>
''' </remarks>
Public Class BusinessCollectionPropertyDescriptor

    Inherits PropertyDescriptor
#Region " Public "

    ''' <summary>
    ''' One descriptor is made per element, and it keeps only the collection and a position, never
    ''' the element itself.
    ''' </summary>
    Public Sub New(ByVal coll As BindableCollectionBase, ByVal idx As Integer)
        ' The member name is built from the index, so idx 3 gives "#3"; Name rebuilds the same
        ' string from the stored index.
        MyBase.New("#" & idx.ToString(), Nothing)

        collection = coll
        index = idx
    End Sub

#End Region
#Region " Private "
    ''' <summary>
    ''' Every read and write goes through this reference at the stored index, so a removal or
    ''' insertion that shifts elements changes what the descriptor points at.
    ''' </summary>
    Private collection As BindableCollectionBase = Nothing
    Private index As Integer = -1

    ''' <summary>
    ''' The collection, wrapped as an IBindingList interface
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private ReadOnly Property IBindingListInterface() As IBindingList
        Get
            Return CType(collection, IBindingList)
        End Get
    End Property

#End Region
#Region " PropertyDescriptor "
    Public Overrides ReadOnly Property Attributes() As System.ComponentModel.AttributeCollection
        Get
            ' Passing a typed Nothing picks the Attribute() overload, so the descriptor reports no
            ' attributes at all.
            Return New AttributeCollection(CType(Nothing, Attribute()))
        End Get
    End Property

    ''' <summary>
    ''' Reports true, yet ResetValue leaves the element as it is.
    ''' </summary>
    Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
        Return True
    End Function

    Public Overrides ReadOnly Property ComponentType() As System.Type
        Get
            ' The component type is the collection's runtime type, not the element type.
            Return collection.GetType()
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayName() As String
        Get
            ' An element that is not a BusinessBaseDerived makes the cast throw, so the Catch
            ' shows the element's own ToString instead of ToDisplay.
            Try
                Dim businessobj As BusinessBaseDerived = CType(IBindingListInterface(index), _
                                Global.VelreLor.BusinessObject.BusinessBaseDerived)
                Return businessobj.ToDisplay
            Catch
                Return IBindingListInterface(index).ToString
            End Try
        End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
        Get
            Try
                ' Uses the same fallback as DisplayName, but shows ToDescription when the cast
                ' succeeds.
                Dim businessobj As BusinessBaseDerived = CType(IBindingListInterface(index), BusinessBaseDerived)
                Return businessobj.ToDescription
            Catch
                Return IBindingListInterface(index).ToString
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The component argument is ignored, and the value is always the element at the stored index.
    ''' </summary>
    Public Overrides Function GetValue(ByVal component As Object) As Object
        Return IBindingListInterface(index)
    End Function

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "#" & index.ToString()
        End Get
    End Property

    ''' <summary>
    ''' The type is read from the current element, so it follows whatever SetValue last stored
    ''' there.
    ''' </summary>
    Public Overrides ReadOnly Property PropertyType() As System.Type
        Get
            Return IBindingListInterface(index).GetType
        End Get
    End Property

    Public Overrides Sub ResetValue(ByVal component As Object)
    End Sub

    Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Writes through the IBindingList indexer and replaces the element at the stored index;
    ''' IsReadOnly returning False lets the grid call this.
    ''' </summary>
    Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
        IBindingListInterface(index) = value
    End Sub
#End Region

End Class
