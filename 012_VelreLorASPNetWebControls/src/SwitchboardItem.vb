' Holds reflection helpers and a serializable collection of switchboard items that belongs to a
' SwitchboardGroup. Items added through Add get this collection as their Owner; serialization
' writes each item under its index as key, and deserialization re-adds them through Add.
Option Strict On
Option Explicit On 

Imports System.Reflection
Module Util

    ''' <summary>
    ''' True only when the object has a public instance property of that name whose current value is
    ''' not Nothing; otherwise the function ends without a Return and yields False.
    ''' </summary>
    Public Function ShouldSerialize(ByVal objBO As Object, ByVal PropertyName As String) As Boolean
        Dim objProperty As PropertyInfo

        objProperty = GetProperty(objBO, PropertyName)

        If Not objProperty Is Nothing Then
            Dim objValue As Object
            objValue = objProperty.GetValue(objBO, Nothing)
            If Not objValue Is Nothing Then
                Return True
            End If
        End If

    End Function

    Public Function GetProperty(ByVal objBO As Object, ByVal PropertyName As String) As PropertyInfo
        Dim t As Type = objBO.GetType

        Return t.GetProperty(PropertyName, BindingFlags.Public Or BindingFlags.Instance)

    End Function
End Module

<Serializable()> Public Class SwitchboardItems
    Inherits CollectionBase
    Implements System.Runtime.Serialization.ISerializable
    Friend Owner As SwitchboardGroup = Nothing

    ''' <summary>
    ''' Re-adds every entry whose type is SwitchboardItem, in enumeration order, through Add so each
    ''' gets this collection as Owner; the Owner group of the collection stays Nothing here.
    ''' </summary>
    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
        ByVal context As System.Runtime.Serialization.StreamingContext)

        Dim item As System.Runtime.Serialization.SerializationEntry
        For Each item In info
            If item.ObjectType Is GetType(SwitchboardItem) Then
                Me.Add(CType(item.Value, SwitchboardItem))
            End If
        Next
    End Sub

    Public Sub New(ByVal o As SwitchboardGroup)
        Owner = o
    End Sub

    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
        ByVal context As System.Runtime.Serialization.StreamingContext) _
        Implements System.Runtime.Serialization.ISerializable.GetObjectData

        ' Keys are the item positions as strings, "0", "1" and so on.
        info.AssemblyName = "VelreLor.ASPNet.WebControls.Switchboard"
        Dim i As Integer
        For i = 0 To Me.Count - 1
            info.AddValue(i.ToString, Me(i))
        Next
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As SwitchboardItem
        Get
            Return CType(Me.List(Index), SwitchboardItem)
        End Get
    End Property

    ''' <summary>
    ''' Sets the item's back-reference to this collection before storing it.
    ''' </summary>
    Public Sub Add(ByVal swItem As SwitchboardItem)
        swItem.Owner = Me
        Me.List.Add(swItem)
    End Sub

End Class
