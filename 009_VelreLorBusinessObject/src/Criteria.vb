<Serializable()> _
Public Class Criteria
    Inherits CSLA.CriteriaBase

    ' private field to hold the property name and values

    ' The current nLevel on ObjectGraph.
    ' 0 means current object.
    ' 1 mean current object's children
    ' 2 mean current object's children's children
    Private mNLevel As Integer

    ''' <summary>
    ''' Depth in the object graph this criteria targets; the constructor sets it and nothing changes
    ''' it afterward.
    ''' </summary>
    Public ReadOnly Property nLevel() As Integer
        Get
            Return mNLevel
        End Get
    End Property

    ''' <summary>
    ''' Maps property name to value, filled from the constructor pairs and from AddItem; the default
    ''' property reads it and gives Nothing for an unknown name.
    ''' </summary>
    Private mState As New Hashtable

    Default Public ReadOnly Property GetCriteria(ByVal PropertyName As String) As Object
        Get
            Return mState(PropertyName)
        End Get
    End Property

    ''' <summary>
    ''' Set when any value given to the constructor is Nothing or an empty string; AddItem never
    ''' changes it.
    ''' </summary>
    Friend HasBlankFields As Boolean = False

    ' a property name and a value - it can load a single pair.

    Public Sub New(ByVal Type As Type, ByVal nLevel As Integer, ByVal ParamArray arg As Object())
        ' arg must hold an even number of items, name then value; with no items the array is
        ' empty, UBound is -1 and the loop body never runs.
        MyBase.New(Type)
        mNLevel = nLevel
        Dim i As Integer
        ' loop through the name and value list
        ' VB.NET arrays can be declared with any lower bound - but this
        ' is rare, so it is generally safe to assume that the array will
        ' have a lower bound of 0, though this may not always be so
        For i = 0 To UBound(arg) Step 2
            ' each pair of items in the array is added to 
            ' the internal HashTable
            ' arg(i): the property name
            ' arg(i+1): the property value for this name

            If arg(i + 1) Is Nothing Then
                HasBlankFields = True
            ElseIf TypeOf arg(i + 1) Is String Then
                If CStr(arg(i + 1)) = String.Empty Then
                    HasBlankFields = True
                End If
            End If

            ' Hashtable.Add throws ArgumentException if the same property name appears twice or a
            ' name is Nothing.
            mState.Add(arg(i), arg(i + 1))
        Next
    End Sub

    Public Sub AddItem(ByVal Value As Object, ByVal Key As String)
        ' Same duplicate-key rule as the constructor: adding a name that is already present
        ' throws.
        mState.Add(Key, Value)
    End Sub

End Class
