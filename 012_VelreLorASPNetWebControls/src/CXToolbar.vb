Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.ComponentModel
Imports System.Configuration

''' <summary>Represents a CXToolbar button and all its properties</summary>
<Serializable()> _
Public Class CXToolbarButton
    Implements System.Runtime.Serialization.ISerializable
    ''' <summary>Reference to the parent collection.</summary>
    Friend Owner As CXToolbarButtons = Nothing

    ''' <summary>Public property - ID of the button</summary>
    Private mID As String = "Button"
    ''' <summary>Public property - Text to display, Label</summary>
    Private mText As String
    ''' <summary>Public property - Image to display</summary>
    Private mImage As String
    ''' <summary>Allows to Store an external key to this item, reference from within the Application</summary>
    Private mTag As String
    ''' <summary>Public property - AccessKey</summary>
    Private mAccessKey As String
    ''' <summary>Public property - Visibility</summary>
    Private mVisible As Boolean = True
    ''' <summary>Public property - Enabled state</summary>
    Private mEnabled As Boolean = True

    ''' <summary>
    ''' Deserialization constructor: each stored entry sets the property with the same name
    ''' through reflection. Properties without an entry keep their initializers, so Visible and
    ''' Enabled default to True.
    ''' </summary>
    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Dim item As System.Runtime.Serialization.SerializationEntry

        Dim iter As System.Runtime.Serialization.SerializationInfoEnumerator
        iter = info.GetEnumerator
        While (iter.MoveNext)
            item = iter.Current
            Util.GetProperty(Me, item.Name).SetValue(Me, item.Value, Nothing)
        End While
    End Sub

#Region "Constructor/Destructor"
    Public Sub New()
    End Sub
#End Region

    ''' <summary>Determines whether the button is enabled and can be clicked.</summary>
    Property Enabled() As Boolean
        Get
            Return mEnabled
        End Get
        Set(ByVal Value As Boolean)
            mEnabled = Value
        End Set
    End Property

    ''' <summary>Determines whether the button is visible.</summary>
    Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal Value As Boolean)
            mVisible = Value
        End Set
    End Property

    ''' <summary>Allows to store an external key to this item, reference from within the Application.</summary>
    Property Tag() As String
        Get
            Return mTag
        End Get
        Set(ByVal Value As String)
            mTag = Value
        End Set
    End Property

    ''' <summary>ID of this button, sent back when the button is clicked.</summary>
    Property ID() As String
        Get
            Return mID
        End Get
        Set(ByVal Value As String)
            mID = Value
        End Set
    End Property

    ''' <summary>The text shown on this button.</summary>
    Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
        End Set
    End Property

    ''' <summary>Used for the button icon.</summary>
    Property Image() As String
        Get
            Return mImage
        End Get
        Set(ByVal Value As String)
            mImage = Value
        End Set
    End Property

    ''' <summary>AccessKey for this button</summary>
    Property AccessKey() As String
        Get
            Return mAccessKey
        End Get
        Set(ByVal Value As String)
            mAccessKey = Value
        End Set
    End Property

    ''' <summary>Make the object serializable</summary>
    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Fixes the assembly name recorded with the serialized type, so stored data names the
        ' toolbar assembly whatever assembly this class is built into.
        info.AssemblyName = "VelreLor.ASPNet.WebControls.CXToolbar"

        Dim pi As System.Reflection.PropertyInfo
        ' All seven properties are offered, so a button keeps its Tag, AccessKey, Visible and
        ' Enabled state through a round trip whenever Util.ShouldSerialize allows each one.
        For Each sKey As String In New String() {"ID", "Text", "Image", "Tag", "AccessKey", "Visible", "Enabled"}
            pi = Util.GetProperty(Me, sKey)
            If Util.ShouldSerialize(Me, sKey) Then
                info.AddValue(sKey, pi.GetValue(Me, Nothing), pi.PropertyType)
            End If
        Next
    End Sub
End Class

''' <summary>Represents a collection of CXToolbar buttons. This class inherits from CollectionBase and provides a typed Add method.</summary>
<Serializable()> _
Public Class CXToolbarButtons
    Inherits CollectionBase
    Implements System.Runtime.Serialization.ISerializable

    ''' <summary>The owning CXToolbar control.</summary>
    Friend Owner As CXToolbar = Nothing

    ''' <summary>The owning CXToolbar control.</summary>
    Public ReadOnly Property Control() As CXToolbar
        Get
            Return Owner
        End Get
    End Property

    ''' <summary>
    ''' Restores buttons only from entries whose recorded type is CXToolbarButton. Add sets each
    ''' button's Owner again, while this collection's own Owner stays Nothing.
    ''' </summary>
    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Dim item As System.Runtime.Serialization.SerializationEntry

        Dim iter As System.Runtime.Serialization.SerializationInfoEnumerator
        iter = info.GetEnumerator
        While (iter.MoveNext)
            item = iter.Current
            If item.ObjectType Is GetType(CXToolbarButton) Then
                Me.Add(CType(item.Value, CXToolbarButton))
            End If
        End While
    End Sub

    ''' <summary>
    ''' Used by CXToolbar's constructor so that Control returns the toolbar.
    ''' </summary>
    Public Sub New(ByVal o As CXToolbar)
        Owner = o
    End Sub

    Public Sub New()
    End Sub

    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AssemblyName = "VelreLor.ASPNet.WebControls.CXToolbar"

        ' Entries are named "0", "1", ... so each name is unique. Restoring the buttons
        ' depends on the entry type, not the name.
        For i As Integer = 0 To (Me.Count - 1)
            info.AddValue(i.ToString, Me.Item(i))
        Next
    End Sub

    ''' <summary>Allows indexed access to the buttons in the collection.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As CXToolbarButton
        Get
            Return CType(List.Item(Index), CXToolbarButton)
        End Get
    End Property

    ''' <summary>
    ''' Sets the back-reference before storing the button. Nothing here stops the same button,
    ''' or two buttons with the same ID, from being added.
    ''' </summary>
    Public Sub Add(ByVal swItem As CXToolbarButton)
        swItem.Owner = Me
        List.Add(swItem)
    End Sub
End Class

''' <summary>Allows for more optimal processing of events fired when an button of the toolbar is clicked.</summary>
<Serializable()> _
Public Class CXToolbarEventArgs
    Inherits EventArgs

    ''' <summary>ID of the clicked button.</summary>
    Public ButtonID As String

    ''' <summary>
    ''' The ID arrives as the raw postback argument, which is the button ID that Render wrote.
    ''' </summary>
    Public Sub New(ByVal id As String)
        ButtonID = id
    End Sub
End Class

''' <summary>Represents a CXToolbar control, which raises ButtonClick when one of its buttons is clicked.</summary>
<ToolboxData("<{0}:CXToolbar runat=server></{0}:CXToolbar>"), _
 Designer(GetType(System.Web.UI.Design.ControlDesigner))> _
Public Class CXToolbar
    Inherits WebControl
    Implements IPostBackEventHandler

    ''' <summary>
    ''' Raised once for each postback that comes from a button cell. Buttons that keep the
    ''' default ID "Button" all raise it with the same ButtonID.
    ''' </summary>
    Public Event ButtonClick As CXToolbarEventHandler

    ''' <summary>Reference to the CXToolbarButtons collection in the module level.</summary>
    Private mButtons As CXToolbarButtons

    ''' <summary>Reference to the <see cref='VelreLor.ASPNet.WebControls.CXToolbarButton' cat='Data'>CXToolbarButtons</see> collection.</summary>
    <PersistenceMode(PersistenceMode.InnerProperty), _
    DefaultValue(""), _
    Category("Data")> _
    Public ReadOnly Property Buttons() As CXToolbarButtons
        Get
            Return mButtons
        End Get
    End Property

#Region "Constructor/Destructor"
    ''' <summary>
    ''' Buttons is created here with this toolbar as owner, so markup or code can add buttons to
    ''' it right after construction.
    ''' </summary>
    Public Sub New()
        mButtons = New CXToolbarButtons(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Writes a single-row table with one cell per visible button. Each cell posts back its
    ''' button ID, and hidden buttons produce no cell.
    ''' </summary>
    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim oBtn As CXToolbarButton
        ' Base path for button images, read from the "Root" appSetting.
        Dim strAppPath As String = System.Configuration.ConfigurationSettings.AppSettings("Root")

        writer.Write("<table class=""CXToolbar"" cellpadding=""0"" cellspacing=""1"" border=""0"">" & _
        "<tr>")
        For Each oBtn In Buttons
            If oBtn.Visible Then
                writer.Write("<td class=""CXToolbarButton""")
                ' Disabled buttons still get a cell and an onclick handler. Only the disabled
                ' attribute marks them.
                If Not oBtn.Enabled Then
                    writer.Write(" disabled")
                End If
                ' The postback reference carries oBtn.ID as the argument, so
                ' RaisePostBackEvent receives exactly this ID when the cell is clicked.
                writer.Write(" onclick=""javascript:" & Me.Page.GetPostBackEventReference(Me, oBtn.ID) & """")
                ' Client-side hover swaps the class between CXToolbarButton and
                ' CXToolbarButtonHot.
                writer.Write(" onmouseout=""javascript:{this.className = 'CXToolbarButton';}"" onmouseover=""javascript:{this.className = 'CXToolbarButtonHot';}"" ")
                writer.Write(">")
                If Not (oBtn.Image = String.Empty) Then
                    ' Example: with Root "/portal" and Image "save.gif", the src becomes
                    ' "/portal/images/save.gif", and a non-breaking space separates the icon
                    ' from the text.
                    writer.Write("<img src=""" & strAppPath & "/images/" & oBtn.Image & """ align=""absmiddle"" border=0>&nbsp;")
                End If
                ' Button text is written as it is, so any markup in Text is sent to the
                ' browser unchanged.
                writer.Write(oBtn.Text)
                writer.Write("</td>")
            End If
        Next
        writer.Write("</tr>" & _
        "</table>")
    End Sub

    ''' <summary>
    ''' Protected, so a derived toolbar can override the click handling. RaiseEvent does nothing
    ''' when no handler is attached.
    ''' </summary>
    Protected Sub OnButtonClick(ByVal e As CXToolbarEventArgs)
        ' Fire the ButtonClick event
        RaiseEvent ButtonClick(Me, e)
    End Sub

    ''' <summary>Handle the IPostBackEventHandler interface.</summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        ' A click is ignored when every button with the posted ID is disabled.
        Dim bDisabled As Boolean = False
        For Each oBtn As CXToolbarButton In Buttons
            If oBtn.ID = eventArgument Then
                If oBtn.Enabled Then
                    bDisabled = False
                    Exit For
                End If
                bDisabled = True
            End If
        Next
        If bDisabled Then Return
        ' Wraps the posted button ID in event args and raises ButtonClick.
        OnButtonClick(New CXToolbarEventArgs(eventArgument))
    End Sub
End Class
