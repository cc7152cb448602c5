Option Strict Off

Imports System.Windows.Forms
Imports VelreLor.UserInterface
Imports System.Drawing

''' <summary>
''' Ordered collection of CXTButton that also carries the image-size settings for its buttons, the
''' link to the layout file and, for a submenu, the owning button.
''' </summary>
<Serializable()> _
Public Class CXTButtons
    Inherits System.Collections.CollectionBase
    Implements ICloneable

    'local variable(s) to hold property value(s)
    Private mblnLargeButtonImage As Boolean
    Private mintSmallButtonImageSize As ToolbarImageSizeConstants
    Private mintLargeButtonImageSize As ToolbarImageSizeConstants
    ''' <summary>
    ''' The layout file; buttons reach ApplicationManager through it to load captions and images.
    ''' </summary>
    Private mobjParent As CXLayoutFile
    ''' <summary>
    ''' The owning button when this collection is a submenu; Nothing for a top-level toolbar or
    ''' menu.
    ''' </summary>
    Private mobjParentMenu As CXTButton

    Public ReadOnly Property RealImageSize() As Size
        Get
            Dim lngIndex As ToolbarImageSizeConstants
            Dim sizTemp As Size

            ' The flag chooses which of the two stored sizes applies. For example,
            ' LargeButtonImage True with LargeButtonImageSize ti24X24 gives 24 by 24, whatever
            ' SmallButtonImageSize holds.
            If LargeButtonImage Then
                lngIndex = LargeButtonImageSize
            Else
                lngIndex = SmallButtonImageSize
            End If

            ' A value outside the three listed cases leaves sizTemp at its default, a 0 by 0 Size.
            Select Case lngIndex
                Case ToolbarImageSizeConstants.ti16X16
                    sizTemp = New Size(16, 16)
                Case ToolbarImageSizeConstants.ti24X24
                    sizTemp = New Size(24, 24)
                Case ToolbarImageSizeConstants.ti32X32
                    sizTemp = New Size(32, 32)
            End Select

            RealImageSize = sizTemp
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

    Friend Property Parent() As CXLayoutFile
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXLayoutFile)
            mobjParent = Value
        End Set
    End Property

    Friend Property ParentMenu() As CXTButton
        Get
            ParentMenu = mobjParentMenu
        End Get
        Set(ByVal Value As CXTButton)
            mobjParentMenu = Value
        End Set
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As CXTButton
        Get
            ' An out-of-range index throws from the underlying list.
            Item = CType(List.Item(Index), CXTButton)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal vData As String) As CXTButton
        Get
            Dim objFld As CXTButton

            ' Linear search that returns the first button whose Key matches under the = operator,
            ' or Nothing if none does. Keys are not forced to be unique, so a later duplicate
            ' cannot be reached by key.
            For Each objFld In List
                If objFld.Key = vData Then
                    Item = objFld
                    Exit Property
                End If
            Next
            Item = Nothing
        End Get
    End Property

    ''' <summary>
    ''' The only way to create a button in this library: it links the new button to this collection
    ''' so its resource properties can reach the layout file. Key and all other settings are left
    ''' for the caller to fill in.
    ''' </summary>
    Friend Function Add() As CXTButton
        Dim objFld As CXTButton

        'create a new object
        objFld = CXTButton.NewTButton
        objFld.Parent = Me

        List.Add(objFld)
        Add = objFld
        objFld = Nothing
    End Function

    Public Function Contains(ByVal objFld As CXTButton) As Boolean
        Dim objTemp As CXTButton

        For Each objTemp In List
            ' Matches by key through CXTButton.Equals, ignoring case, and not by reference, so a
            ' clone of a listed button counts as contained.
            If objTemp.Equals(objFld) Then Return True
        Next
        Return False
    End Function

    Public Function Contains(ByVal vData As String) As Boolean
        Dim objFld As CXTButton

        For Each objFld In List
            If objFld.Key = vData Then Return True
        Next
        Return False
    End Function

    Private Sub New()
        MyBase.New()
    End Sub

    Friend Overloads Shared Function NewTButtons(ByVal objLay As CXLayoutFile) As CXTButtons
        Dim objTemp As CXTButtons

        objTemp = New CXTButtons
        objTemp.Parent = objLay
        Return objTemp
    End Function

    ''' <summary>
    ''' Submenu collection: objM is stored as ParentMenu, which CXTButton.ParentButton reads back.
    ''' This does not assign objM.SubItems.
    ''' </summary>
    Friend Overloads Shared Function NewTButtons(ByVal objLay As CXLayoutFile, ByVal objM As CXTButton) As CXTButtons
        Dim objTemp As CXTButtons

        objTemp = New CXTButtons
        objTemp.Parent = objLay
        objTemp.ParentMenu = objM
        Return objTemp
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
