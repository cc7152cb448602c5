Option Strict Off

Imports System.Drawing
Imports System.Windows.Forms
Imports VelreLor.UserInterface
''' <summary>
''' A toolbar or menu button definition that stores resource names for its texts and images and
''' resolves them through its owning collection's layout file, so it only works once CXTButtons.Add
''' has placed it in a collection.
''' </summary>
<Serializable()> _
Public Class CXTButton
    Implements ICloneable

    'local variable(s) to hold property value(s)
    Private mstrKey As String 'local copy
    Private mstrCaption As String
    Private mstrDescription As String
    Private mstrToolTip As String
    Private mintValue As Short
    Private mintStyle As Short
    Private mstrIcon As String
    Private mstrBMPIcon As String
    Private mstrLargeIcon As String
    Private mstrLargeBMPIcon As String
    Private mblnMainMenu As Boolean
    Private mvntTagVariant As Object
    ''' <summary>
    ''' Both lists start empty rather than Nothing, so callers can add to them at once; only the
    ''' setters can replace them.
    ''' </summary>
    Private mobjVisibleObjects As New NameValueList
    Private mobjEnabledObjects As New NameValueList
    Private mintShortCutKey As Integer
    ''' <summary>
    ''' Child buttons of a submenu; this stays Nothing until it is assigned through SubItems.
    ''' </summary>
    Private mobjSubItems As CXTButtons
    ''' <summary>
    ''' The collection this button belongs to, set by CXTButtons.Add; every resource-backed property
    ''' reaches the layout file as Parent.Parent.
    ''' </summary>
    Private mobjParent As CXTButtons

    Public ReadOnly Property ParentButton() As CXTButton
        Get
            Dim m As CXTButton
            ' ParentMenu is the button that owns this button's collection; for a top-level
            ' collection it is Nothing, and so is the result. Parent must be set, which holds for
            ' buttons made through CXTButtons.Add.
            m = Parent.ParentMenu
            If Not m Is Nothing Then ParentButton = m
        End Get
    End Property

    Public Property SubItems() As CXTButtons
        Get
            SubItems = mobjSubItems
        End Get
        Set(ByVal Value As CXTButtons)
            mobjSubItems = Value
        End Set
    End Property

    Friend Property Parent() As CXTButtons
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXTButtons)
            mobjParent = Value
        End Set
    End Property

    Public Property MainMenu() As Boolean
        Get
            MainMenu = mblnMainMenu
        End Get
        Set(ByVal Value As Boolean)
            mblnMainMenu = Value
        End Set
    End Property

    Public Property TagVariant() As Object
        Get
            TagVariant = mvntTagVariant
        End Get
        Set(ByVal Value As Object)
            mvntTagVariant = Value
        End Set
    End Property

    'caption
    Friend Property Caption() As String
        Get
            ' Holds a resource name rather than display text; CaptionText turns it into text.
            Caption = mstrCaption
        End Get
        Set(ByVal Value As String)
            mstrCaption = Value
        End Set
    End Property

    'captiontext
    Public ReadOnly Property CaptionText() As String
        Get
            Dim strTemp As String

            Try
                ' Any failure here, such as no parent collection, no layout file or an unknown
                ' resource name, is swallowed and gives an empty caption instead of an exception.
                ' DescriptionText and ToolTipText use the same pattern.
                strTemp = Parent.Parent.ApplicationManager.LoadResString(Caption)
            Catch
                strTemp = String.Empty
            End Try

            CaptionText = strTemp
        End Get
    End Property

    'large image
    Friend Property LargeBMPIcon() As String
        Get
            LargeBMPIcon = mstrLargeBMPIcon
        End Get
        Set(ByVal Value As String)
            mstrLargeBMPIcon = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the stored resource name unchanged, so code outside the assembly can read it while
    ''' the setter stays Friend.
    ''' </summary>
    Public ReadOnly Property LargeBMPIconName() As String
        Get
            LargeBMPIconName = LargeBMPIcon
        End Get
    End Property
    'large image
    Public ReadOnly Property StyleLargeBMPIcon() As Image
        Get
            Dim imgTemp As Image

            Try
                ' Loads the bitmap named by LargeBMPIcon from resources; on any failure the
                ' property returns Nothing, so callers must handle a missing image.
                imgTemp = Parent.Parent.ApplicationManager.LoadResBMP(LargeBMPIcon)
            Catch
                imgTemp = Nothing
            End Try

            StyleLargeBMPIcon = imgTemp
        End Get
    End Property

    'image
    Friend Property BMPIcon() As String
        Get
            BMPIcon = mstrBMPIcon
        End Get
        Set(ByVal Value As String)
            mstrBMPIcon = Value
        End Set
    End Property
    Public ReadOnly Property BMPIconName() As String
        Get
            BMPIconName = BMPIcon
        End Get
    End Property
    'image
    Public ReadOnly Property StyleBMPIcon() As Image
        Get
            Dim imgTemp As Image

            Try
                ' Same lookup and fallback to Nothing as StyleLargeBMPIcon, but for the small
                ' bitmap name.
                imgTemp = Parent.Parent.ApplicationManager.LoadResBMP(BMPIcon)
            Catch
                imgTemp = Nothing
            End Try

            StyleBMPIcon = imgTemp
        End Get
    End Property

    'visibility 
    Public Property VisibleObjects() As NameValueList
        Get
            VisibleObjects = mobjVisibleObjects
        End Get
        Set(ByVal Value As NameValueList)
            mobjVisibleObjects = Value
        End Set
    End Property

    'enabled
    Public Property EnabledObjects() As NameValueList
        Get
            EnabledObjects = mobjEnabledObjects
        End Get
        Set(ByVal Value As NameValueList)
            mobjEnabledObjects = Value
        End Set
    End Property

    Public Property Style() As Short
        Get
            Style = mintStyle
        End Get
        Set(ByVal Value As Short)
            mintStyle = Value
        End Set
    End Property

    Public Property ShortCutKey() As Integer
        Get
            ShortCutKey = mintShortCutKey
        End Get
        Set(ByVal Value As Integer)
            mintShortCutKey = Value
        End Set
    End Property

    Public Property Value() As Short
        Get
            Value = mintValue
        End Get
        Set(ByVal Value As Short)
            mintValue = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Key = mstrKey
        End Get
        Set(ByVal Value As String)
            mstrKey = Value
        End Set
    End Property

    'description
    Friend Property Description() As String
        Get
            Description = mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property

    'descriptiontext
    Public ReadOnly Property DescriptionText() As String
        Get
            Dim strTemp As String

            Try
                strTemp = Parent.Parent.ApplicationManager.LoadResString(Description)
            Catch
                strTemp = String.Empty
            End Try

            DescriptionText = strTemp
        End Get
    End Property

    'tooltip
    Friend Property ToolTip() As String
        Get
            ToolTip = mstrToolTip
        End Get
        Set(ByVal Value As String)
            mstrToolTip = Value
        End Set
    End Property

    'tooltiptext
    Public ReadOnly Property ToolTipText() As String
        Get
            Dim strTemp As String

            Try
                strTemp = Parent.Parent.ApplicationManager.LoadResString(ToolTip)
            Catch
                strTemp = String.Empty
            End Try

            ToolTipText = strTemp
        End Get
    End Property

    'large icon 
    Friend Property LargeIcon() As String
        Get
            LargeIcon = mstrLargeIcon
        End Get
        Set(ByVal Value As String)
            mstrLargeIcon = Value
        End Set
    End Property
    Public ReadOnly Property LargeIconName() As String
        Get
            LargeIconName = LargeIcon
        End Get
    End Property

    'large icon 
    Public ReadOnly Property StyleLargeIcon() As Drawing.Icon
        Get
            Dim iconTemp As System.Drawing.Icon

            Try
                ' Icons go through LoadResIcon rather than LoadResBMP and yield a Drawing.Icon; on
                ' any failure the property returns Nothing.
                iconTemp = Parent.Parent.ApplicationManager.LoadResIcon(LargeIcon)
            Catch
                iconTemp = Nothing
            End Try

            StyleLargeIcon = iconTemp
        End Get
    End Property

    'icon 
    Friend Property Icon() As String
        Get
            Icon = mstrIcon
        End Get
        Set(ByVal Value As String)
            mstrIcon = Value
        End Set
    End Property
    Public ReadOnly Property IconName() As String
        Get
            IconName = Icon
        End Get
    End Property

    'icon 
    Public ReadOnly Property StyleIcon() As Drawing.Icon
        Get
            Dim iconTemp As Drawing.Icon

            Try
                iconTemp = Parent.Parent.ApplicationManager.LoadResIcon(Icon)
            Catch
                iconTemp = Nothing
            End Try

            StyleIcon = iconTemp
        End Get
    End Property

    ''' <summary>
    ''' The private constructor stops outside code from creating buttons, and NewTButton is the
    ''' factory inside the assembly. BinaryFormatter does not call constructors, so cloning still
    ''' works.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Public Function Equals(ByVal objFld As CXTButton) As Boolean
        ' Keys are compared ignoring case, so "Save" and "SAVE" count as the same button.
        ' CXTButtons.Contains calls this overload, not Object.Equals. objFld must not be Nothing.
        Equals = (String.Compare(Key, objFld.Key, True) = 0)
    End Function

    Friend Shared Function NewTButton() As CXTButton
        ' The returned button has no Parent; CXTButtons.Add sets it, and until then the
        ' resource-backed properties return empty text or Nothing.
        NewTButton = New CXTButton
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Deep copy through serialization: the Parent collection, its layout file, SubItems, both
        ' name lists and TagVariant are copied too. TagVariant must therefore hold a serializable
        ' value, or cloning throws.
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
