Imports System.Runtime.Serialization

''' <summary>
''' A string-keyed collection of string values; names may repeat, since BaseAdd does not reject a
''' name that is already present.
''' </summary>
<Serializable()> _
Public Class NameValueList
    Inherits System.Collections.Specialized.NameObjectCollectionBase
    Implements ICloneable

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Deserialization constructor; the base class implements ISerializable, so the BinaryFormatter
    ''' in CloneIt calls this constructor to rebuild the list, and cloning fails without it.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
    End Sub

    'returns the value for the given Index
    Default Overloads ReadOnly Property Item(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGet(Index)
        End Get
    End Property

    'returns the value for the given Name
    Default Overloads ReadOnly Property Item(ByVal Name As String) As String
        Get
            ' When a name appears more than once, BaseGet by name returns the value of the first
            ' entry with that name.
            Return MyBase.BaseGet(Name)
        End Get
    End Property

    'adds a new value
    Public Overloads Sub Add(ByVal Name As String, ByVal Value As String)
        'add value to list
        MyBase.BaseAdd(Name, Value)
    End Sub

    'returns the key of the given Item (if it's in the collection)
    ReadOnly Property Key(ByVal Item As String) As String
        Get
            Dim strTemp As String

            'walk through all names and compare values to find item
            For Each strTemp In Me
                If Me(strTemp) = Item Then
                    Key = strTemp
                    Exit Property
                End If
            Next

            'throw an exception if we cannot find this item
            Throw New ApplicationException("No matching item in collection")
        End Get
    End Property

    'clones the collection
    Public Function Clone() As Object Implements ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
