Imports System.Windows.Forms

''' <summary>
''' Serializable because Clone deep-copies through CloneIt; the Parent reference and both
''' NameValueLists are part of the copied graph.
''' </summary>
<Serializable()> _
Public Class CXTButton
    Implements ICloneable
    Private mstrKey As String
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
    ''' Each button starts with its own empty visible and enabled lists, so two buttons share a list
    ''' only if a caller assigns the same one through the public setter.
    ''' </summary>
    Private mobjVisibleObjects As NameValueList = New NameValueList()
    Private mobjEnabledObjects As NameValueList = New NameValueList()
    ''' <summary>
    ''' Set by CXTButtons.Add. Parent.Parent reaches the CXLayoutFile whose ApplicationManager
    ''' resolves the resource names stored below.
    ''' </summary>
    Private mobjParent As CXTButtons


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

    Friend Property Caption() As String
        Get
            Caption = mstrCaption
        End Get
        Set(ByVal Value As String)
            mstrCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' Resolves the stored caption through ApplicationManager.LoadResString. Any failure, including
    ''' an unset Parent, yields an empty string, unlike the CXField text properties, which let
    ''' errors through.
    ''' </summary>
    Public ReadOnly Property CaptionText() As String
        Get
            Try
                CaptionText = Parent.Parent.ApplicationManager.LoadResString(Caption)
            Catch
                CaptionText = String.Empty
            End Try
        End Get
    End Property

    Friend Property LargeBMPIcon() As String
        Get
            LargeBMPIcon = mstrLargeBMPIcon
        End Get
        Set(ByVal Value As String)
            mstrLargeBMPIcon = Value
        End Set
    End Property

    ''' <summary>
    ''' Public read-only view of the raw resource name, since the LargeBMPIcon setter is Friend.
    ''' </summary>
    Public ReadOnly Property LargeBMPIconName() As String
        Get
            LargeBMPIconName = LargeBMPIcon
        End Get
    End Property

    ''' <summary>
    ''' Loads the image through LoadResBMP and returns Nothing on any failure, so callers must
    ''' handle a missing image.
    ''' </summary>
    Public ReadOnly Property StyleLargeBMPIcon() As System.Drawing.Image
        Get
            Try
                StyleLargeBMPIcon = Parent.Parent.ApplicationManager.LoadResBMP(LargeBMPIcon)
            Catch
                StyleLargeBMPIcon = Nothing
            End Try
        End Get
    End Property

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

    ''' <summary>
    ''' Same pattern as StyleLargeBMPIcon, applied to the small bitmap name.
    ''' </summary>
    Public ReadOnly Property StyleBMPIcon() As System.Drawing.Image
        Get
            Try
                StyleBMPIcon = Parent.Parent.ApplicationManager.LoadResBMP(BMPIcon)
            Catch
                StyleBMPIcon = Nothing
            End Try
        End Get
    End Property

    Public Property VisibleObjects() As NameValueList
        Get
            VisibleObjects = mobjVisibleObjects
        End Get
        Set(ByVal Value As NameValueList)
            mobjVisibleObjects = Value
        End Set
    End Property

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

    Friend Property Description() As String
        Get
            Description = mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as CaptionText: any failure while resolving the description yields an empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property DescriptionText() As String
        Get
            Try
                DescriptionText = Parent.Parent.ApplicationManager.LoadResString(Description)
            Catch
                DescriptionText = String.Empty
            End Try
        End Get
    End Property

    Friend Property ToolTip() As String
        Get
            ToolTip = mstrToolTip
        End Get
        Set(ByVal Value As String)
            mstrToolTip = Value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as CaptionText, applied to the tooltip resource name.
    ''' </summary>
    Public ReadOnly Property ToolTipText() As String
        Get
            Try
                ToolTipText = Parent.Parent.ApplicationManager.LoadResString(ToolTip)
            Catch
                ToolTipText = String.Empty
            End Try
        End Get
    End Property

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

    ''' <summary>
    ''' Loads through LoadResIcon, which returns a System.Drawing.Icon rather than an Image; any
    ''' failure yields Nothing.
    ''' </summary>
    Public ReadOnly Property StyleLargeIcon() As System.Drawing.Icon
        Get
            Try
                StyleLargeIcon = Parent.Parent.ApplicationManager.LoadResIcon(LargeIcon)
            Catch
                StyleLargeIcon = Nothing
            End Try
        End Get
    End Property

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

    ''' <summary>
    ''' Small-icon counterpart of StyleLargeIcon, with the same Nothing-on-failure rule.
    ''' </summary>
    Public ReadOnly Property StyleIcon() As System.Drawing.Icon
        Get
            Try
                StyleIcon = Parent.Parent.ApplicationManager.LoadResIcon(Icon)
            Catch
                StyleIcon = Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Private, so buttons come only from NewTButton or from deserialization.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Compares Key ignoring case. It overloads rather than overrides Object.Equals, so
    ''' Equals(Object) still compares references. Passing Nothing throws.
    ''' </summary>
    Public Overloads Function Equals(ByVal objFld As CXTButton) As Boolean
        Equals = String.Compare(Key, objFld.Key, True) = 0
    End Function

    ''' <summary>
    ''' Factory used by CXTButtons.Add; the button it returns has no Parent yet.
    ''' </summary>
    Friend Shared Function NewTButton() As CXTButton
        Dim objNEwElement As New CXTButton()


        NewTButton = objNEwElement

    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class

''' <summary>
''' Toolbar buttons plus the image-size settings shared by the whole toolbar. Key lookups are linear
''' scans, and Add does not reject a repeated key.
''' </summary>
<Serializable()> _
Public Class CXTButtons
    Inherits CollectionBase
    Implements ICloneable

    ''' <summary>
    ''' When True, RealImageSize reads LargeButtonImageSize; otherwise it reads
    ''' SmallButtonImageSize.
    ''' </summary>
    Private mblnLargeButtonImage As Boolean
    Private mintSmallButtonImageSize As ToolbarImageSizeConstants
    Private mintLargeButtonImageSize As ToolbarImageSizeConstants


    Private mobjParent As CXLayoutFile

    ''' <summary>
    ''' Picks the large or small setting according to LargeButtonImage and maps it to pixels: with
    ''' LargeButtonImage True and LargeButtonImageSize ti24X24 the result is 24 by 24. A value
    ''' outside the three cases leaves rsize at its default of 0 by 0.
    ''' </summary>
    Public ReadOnly Property RealImageSize() As Drawing.Size
        Get
            Dim rsize As System.Drawing.Size
            Dim isize As ToolbarImageSizeConstants
            If LargeButtonImage Then
                isize = LargeButtonImageSize
            Else
                isize = SmallButtonImageSize
            End If
            Select Case isize
                Case ToolbarImageSizeConstants.ti16X16
                    rsize = New System.Drawing.Size(16, 16)
                Case ToolbarImageSizeConstants.ti24X24
                    rsize = New System.Drawing.Size(24, 24)
                Case ToolbarImageSizeConstants.ti32X32
                    rsize = New System.Drawing.Size(32, 32)
            End Select
            Return rsize
        End Get
    End Property

    Public Property LargeButtonImage() As Boolean
        Get
            LargeButtonImage = mblnLargeButtonImage
        End Get
        Set(ByVal Value As Boolean)
            mblnLargeButtonImage = Value
        End Set
    End Property

    Public Property SmallButtonImageSize() As ToolbarImageSizeConstants
        Get
            SmallButtonImageSize = mintSmallButtonImageSize
        End Get
        Set(ByVal Value As ToolbarImageSizeConstants)
            mintSmallButtonImageSize = Value
        End Set
    End Property

    Public Property LargeButtonImageSize() As ToolbarImageSizeConstants
        Get
            LargeButtonImageSize = mintLargeButtonImageSize
        End Get
        Set(ByVal Value As ToolbarImageSizeConstants)
            mintLargeButtonImageSize = Value
        End Set
    End Property
    Friend Shadows Property Parent() As CXLayoutFile
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXLayoutFile)
            mobjParent = Value
        End Set
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal Index As Integer) As CXTButton
        Get
            'An error here will happen if you request an item
            'with an invalid index.

            'Return the desired member.
            Item = CType(Me.List(Index), CXTButton)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first button whose Key matches under =, whose case rule follows the Option
    ''' Compare setting, or Nothing when none matches.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal vData As String) As CXTButton
        Get
            Dim objField As CXTButton
            For Each objField In Me.List
                If objField.Key = vData Then
                    Item = objField
                    Exit Property
                End If
            Next

            Item = Nothing
        End Get
    End Property

    ''' <summary>
    ''' Creates a button, links it to this collection before appending it so its resource properties
    ''' can reach the layout file, and returns it. Existing keys are not checked.
    ''' </summary>
    Friend Function Add() As CXTButton
        'Create an instance of this type of member.
        Dim objLayoutNewElement As CXTButton
        objLayoutNewElement = CXTButton.NewTButton()
        objLayoutNewElement.Parent = Me
        'Call the normal Add method of the CollectionBase
        'object, which Adds the object to the
        'internal List.
        List.Add(objLayoutNewElement)

        'Return a reference to the new member.
        Add = objLayoutNewElement
    End Function

    ''' <summary>
    ''' Matches through CXTButton.Equals, so keys are compared ignoring case. This can disagree with
    ''' Contains(String) on keys that differ only in case.
    ''' </summary>
    Public Overloads Function Contains(ByVal objFld As CXTButton) As Boolean
        Dim objField As CXTButton
        For Each objField In Me.List
            If objField.Equals(objFld) Then
                Contains = True
                Exit Function
            End If
        Next
        Contains = False
    End Function

    Public Overloads Function Contains(ByVal vData As String) As Boolean
        Dim objField As CXTButton
        For Each objField In Me.List
            If objField.Key = vData Then
                Contains = True
                Exit Function
            End If
        Next

        Contains = False
    End Function

    ''' <summary>
    ''' Private so that collections are created only through NewTButtons, which sets the owner.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Factory that ensures no button collection exists without its owning layout file.
    ''' </summary>
    Friend Shared Function NewTButtons(ByVal objLay As CXLayoutFile) As CXTButtons
        NewTButtons = New CXTButtons
        NewTButtons.Parent = objLay
    End Function

    ''' <summary>
    ''' Deep copy through CloneIt. It includes copies of every button and of the layout file
    ''' reachable through Parent, so all of them must be serializable.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function


End Class
