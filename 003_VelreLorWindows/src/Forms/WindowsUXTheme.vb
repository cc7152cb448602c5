Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text

Namespace Forms
''' <summary>
''' Holds the window position and size, the switchboard width and visibility, status bar visibility
''' and the last login name. Each public property is written by XmlSerializer as a child element
''' named after the property.
''' </summary>
Public Class WindowsAppSettings
    Private mLeft As Integer
    Private mTop As Integer
    Private mWidth As Integer
    Private mHeight As Integer

    Private mSWwidth As Integer
    ''' <summary>
    ''' Both visibility flags start True, so a default instance shows the switchboard and status
    ''' bar. The numeric fields start at 0 and LoginName at Nothing.
    ''' </summary>
    Private mSWVisible As Boolean = True

    Private mStatusbarVisible As Boolean = True

    Private mLoginName As String

    <System.Xml.Serialization.XmlElement()> _
    Public Property SwitchboardWidth() As Integer
        Get
            Return mSWwidth
        End Get
        Set(ByVal Value As Integer)
            mSWwidth = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement()> _
    Public Property LoginName() As String
        Get
            Return mLoginName
        End Get
        Set(ByVal Value As String)
            mLoginName = Value
        End Set
    End Property


    <System.Xml.Serialization.XmlElement()> _
    Public Property ShowStatusbar() As Boolean
        Get
            Return mStatusbarVisible
        End Get
        Set(ByVal Value As Boolean)
            mStatusbarVisible = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement()> _
    Public Property ShowSwitchboard() As Boolean
        Get
            Return mSWVisible
        End Get
        Set(ByVal Value As Boolean)
            mSWVisible = Value
        End Set
    End Property


    <System.Xml.Serialization.XmlElement()> _
    Public Property Left() As Integer
        Get
            Return mLeft
        End Get
        Set(ByVal Value As Integer)
            mLeft = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement()> _
    Public Property Top() As Integer
        Get
            Return mTop
        End Get
        Set(ByVal Value As Integer)
            mTop = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement()> _
    Public Property Width() As Integer
        Get
            Return mWidth
        End Get
        Set(ByVal Value As Integer)
            mWidth = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement()> _
    Public Property Height() As Integer
        Get
            Return mHeight
        End Get
        Set(ByVal Value As Integer)
            mHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' Only FileNotFoundException is caught; in that case a default instance is returned. Malformed
    ''' XML, a missing directory or an access error all propagate to the caller.
    ''' </summary>
    Public Shared Function GetSettings(ByVal fileName As String) As WindowsAppSettings

        Dim s As XmlSerializer
        s = New XmlSerializer(GetType(WindowsAppSettings))

        Try
            Dim fs As FileStream
            fs = New FileStream(fileName, FileMode.Open)

            Dim data As WindowsAppSettings
            Try
                data = DirectCast(s.Deserialize(fs), WindowsAppSettings)
            Finally
                fs.Close()
            End Try
            Return data
        Catch ex As FileNotFoundException
            Dim data As WindowsAppSettings
            data = New WindowsAppSettings
            Return data
        End Try

    End Function

    ''' <summary>
    ''' FileMode.Create makes a new file or truncates an existing one, so the file always holds
    ''' exactly this object's serialized form. Properties are only copied, so values such as a
    ''' negative width are written as given.
    ''' </summary>
    Public Shared Sub SaveSettings(ByVal data As WindowsAppSettings, ByVal fileName As String)

        Dim s As XmlSerializer
        s = New XmlSerializer(GetType(WindowsAppSettings))

        Dim fs As FileStream
        fs = New FileStream(fileName, FileMode.Create)

        Try
            s.Serialize(fs, data)
        Finally
            fs.Close()
        End Try

    End Sub

End Class

' API declarations needed to detect theme info
Public Class UnManagedAPI

    ''' <summary>
    ''' Unicode marshalling fills the StringBuilders with wide characters. Each cch argument gives
    ''' the capacity of the buffer before it.
    ''' </summary>
    Declare Unicode Function GetCurrentThemeName Lib "uxtheme" ( _
           ByVal pszThemeFileName As StringBuilder, _
           ByVal cchMaxNameChars As Integer, _
           ByVal pszColorBuff As StringBuilder, _
           ByVal cchMaxColorChars As Integer, _
           ByVal pszSizeBuff As StringBuilder, _
           ByVal cchMaxSizeChars As Integer) As Integer


    Declare Function LockWindowUpdate Lib "user32.dll" Alias "LockWindowUpdate" (ByVal hwndLock As IntPtr) As Integer

    Declare Unicode Function CloseThemeData Lib "uxtheme.dll" (ByVal hTheme As IntPtr) As Integer
    Declare Unicode Function OpenThemeData Lib "uxtheme.dll" (ByVal hWnd As IntPtr, ByVal pszClassList As String) As IntPtr
    Declare Function IsThemeActive Lib "uxtheme.dll" () As Boolean
    Declare Function DrawThemeBackground Lib "uxtheme.dll" (ByVal hTheme As IntPtr, ByVal hDc As IntPtr, ByVal iPartID As Integer, ByVal iStateID As Integer, ByRef pRect As Rectangle, ByRef pClipRect As Rectangle) As Integer


    ''' <summary>
    ''' Returns 0 below Windows version 5.1, when OpenThemeData finds no theme for the ExplorerBar
    ''' class, or when the colour name is not recognised. Otherwise it maps the colour scheme name
    ''' to 1, 2 or 3.
    ''' </summary>
    Public Shared Function GetThemeID(ByVal hWnd As IntPtr) As Integer
        If Not IsXp() Then
            Return 0 ' not XP
        End If

        Dim hTheme As IntPtr = OpenThemeData(hWnd, "ExplorerBar")
        If hTheme.Equals(IntPtr.Zero) = False Then

            '  Need to detect theme name.
            Dim sThemeName As New StringBuilder(255)
            ' Only the colour buffer is requested, with room for 255 characters. The file name and
            ' size buffers are passed as Nothing with zero length.
            GetCurrentThemeName(Nothing, Nothing, sThemeName, 255, Nothing, Nothing)
            CloseThemeData(hTheme)

            '  If theme name is NormalColor = 1 (blue)
            '  If theme name is Metallic = 2 (silver)
            '  If theme name is HomeStead = 3 (green)
            Select Case sThemeName.ToString
                Case "NormalColor"
                    Return 1
                Case "Metallic"
                    Return 2
                Case "Homestead", "HomeStead"
                    Return 3
                Case Else
                    Return 0
            End Select

        Else
            Return 0 ' not XP themed
        End If
    End Function

    ''' <summary>
    ''' Version 5.1 or any higher major counts as true. For example, 5.0 gives False, 5.1 gives True
    ''' and 6.0 gives True through the first test.
    ''' </summary>
    Public Shared Function IsXp() As Boolean
        Dim v As System.Version = System.Environment.OSVersion.Version
        If v.Major > 5 Then
            Return True
        End If

        If v.Major = 5 AndAlso v.Minor >= 1 Then
            Return True
        End If
        Return False
    End Function

End Class

End Namespace
