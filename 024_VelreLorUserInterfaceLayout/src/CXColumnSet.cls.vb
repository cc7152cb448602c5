Imports System.Xml.Serialization

''' <summary>
''' Column set identified by Key, with a width, a column count and a caption resource name; none
''' of these values is range-checked.
''' </summary>
<Serializable()> _
Public Class CXColumnSet

Private mstrKey As String
Private mintWidth As Int32
Private mstrCaption As String
Private mintColumnCount As Int32

''' <summary>
''' Reference to the object that contains this field
''' </summary>
Private mobjParent As CXColumnSets
Friend Property Parent() As CXColumnSets
Get
Parent = mobjParent
End Get
Set(ByVal Value As CXColumnSets)
mobjParent = Value
End Set
End Property

Public Property ColumnCount() As Int32
Get
ColumnCount = mintColumnCount
End Get
Set(ByVal Value As Int32)
mintColumnCount = Value
End Set
End Property

Public Property Width() As Int32
Get
Width = mintWidth
End Get
Set(ByVal Value As Int32)
mintWidth = Value
End Set
End Property

''' <summary>
''' Holds a resource name, not text; code outside the assembly reads the resolved CaptionText
''' instead.
''' </summary>
Friend Property Caption() As String
Get
Caption = mstrCaption
End Get
Set(ByVal Value As String)
mstrCaption = Value
End Set
End Property

''' <summary>
''' Climbs four Parent links from the owning CXColumnSets to reach ApplicationManager and loads
''' the caption through LoadResStringFromLib on every read; any missing link throws, because
''' nothing is caught.
''' </summary>
Public ReadOnly Property CaptionText() As String
Get
CaptionText = Me.Parent.Parent.Parent.Parent.ApplicationManager.LoadResStringFromLib(Me.Caption)
End Get
End Property

Public Property Key() As String
Get
Key = mstrKey
End Get
Set(ByVal Value As String)
mstrKey = Value
End Set
End Property

Private Sub New()
' initialisiert neues Objekt (privat von NewCXColumnSet aufgerufen)
End Sub

''' <summary>
''' Matches keys with case ignored, so 'Main' equals 'MAIN'.
''' </summary>
Public Function Equals(ByVal obj As CXColumnSet) As Boolean
Return (String.Compare(Me.Key, obj.Key, True) = 0)
End Function

Friend Shared Function NewCXColumnSet() As CXColumnSet
' returns a new CXColumnSet Object
Return New CXColumnSet
End Function

End Class
