''' <summary>
''' Both classes are serializable criteria objects built on Csla.CriteriaBase, which receives the
''' business type. CriteriaForRelatedChildrenLoading carries an object, a property name and a level.
''' Criteria takes alternating name/value arguments, stores them in a hashtable read back by name
''' through its default property, and sets HasBlankFields when any value is Nothing or an empty
''' string.
''' </summary>
<Serializable()> _
Public Class CriteriaForRelatedChildrenLoading
    Inherits Csla.CriteriaBase

    Public MyObject As BusinessBaseDerived
    Public PropertyName As String
    Public Level As Integer
    Public Sub New(ByVal obj As BusinessBaseDerived, _
                    ByVal sPropertyName As String, _
                    ByVal nLevel As Integer)

        Mybase.New(obj.GetType)
        MyObject = obj
        PropertyName = sPropertyName
        Level = nLevel
    End Sub
End Class

<Serializable()> _
Public Class Criteria
    Inherits Csla.CriteriaBase

    Private mNLevel As Integer
    Public ReadOnly Property nLevel() As Integer
        Get
            Return Me.mNLevel
        End Get
    End Property

    Private mState As New Hashtable()
    Default Public ReadOnly Property GetCriteria(ByVal PropertyName As String) As Object
        Get
            Return mState(PropertyName)
        End Get
    End Property

    Friend HasBlankFields As Boolean = False

    Public Sub New(ByVal Type As Type, ByVal nLevel As Integer, ByVal ParamArray arg() As Object)
        MyBase.New(Type)
        Me.mNLevel = nLevel
        Dim i As Integer
        ' arg must hold name/value pairs, so its length must be even. For ("Id", 5, "Name", ""), i
        ' takes 0 and 2, and the empty "Name" sets HasBlankFields.
        For i = 0 To UBound(arg) Step 2
            If arg(i + 1) Is Nothing Then
                Me.HasBlankFields = True
            ElseIf TypeOf (arg(i + 1)) Is String Then
                If CType(arg(i + 1), String) = String.Empty Then
                    Me.HasBlankFields = True
                End If
            End If
            ' Hashtable.Add throws on a duplicate name.
            mState.Add(arg(i), arg(i + 1))
        Next
    End Sub

    Public Sub AddItem(ByVal Value As Object, ByVal Key As String)
        mState.Add(Key, Value)
    End Sub
End Class
