Option Strict Off
Option Explicit On

<Serializable()> Public Class CXFormatStyle
  Implements ICloneable

  ''' <summary>
  ''' Icon and BackgroundPicture start out holding this constant, while BigIcon, BMPIcon and
  ''' BigBMPIcon start as Nothing, so code testing for an unset picture must accept both.
  ''' </summary>
  Const NO_PICTURE As String = ""

  ''Parent
  Private mobjLayout As CXLayoutFile

  ''' <summary>
  ''' Set by CXFormatStyles.Add from the collection's parent; every Style* image property reaches
  ''' ApplicationManager through it, so a style that never went through Add gets Nothing for all
  ''' of its images.
  ''' </summary>
  Friend Property Layout() As CXLayoutFile
    Get
      Return mobjLayout
    End Get
    Set(ByVal Value As CXLayoutFile)
      mobjLayout = Value
    End Set
  End Property

  Private mstrName As String

  Public Property Name() As String
    Get
      Name = mstrName
    End Get
    Set(ByVal Value As String)
      mstrName = Value
    End Set
  End Property

  ''' <summary>
  ''' Font has no default and stays Nothing until set, so consumers need their own fallback font.
  ''' </summary>
  Private mobjFont As System.Drawing.Font

  Public Property Font() As System.Drawing.Font
    Get
      Return mobjFont
    End Get
    Set(ByVal Value As System.Drawing.Font)
      mobjFont = Value
    End Set
  End Property

  ''' <summary>
  ''' The colours default to the system window text and window colours, so an unconfigured style
  ''' looks like a plain window.
  ''' </summary>
  Private mobjForeColor As System.Drawing.Color = System.Drawing.SystemColors.WindowText

  Public Property ForeColor() As System.Drawing.Color
    Get
      Return mobjForeColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      mobjForeColor = Value
    End Set
  End Property

  Private mobjBackColor As System.Drawing.Color = System.Drawing.SystemColors.Window

  Public Property BackColor() As System.Drawing.Color
    Get
      Return mobjBackColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      mobjBackColor = Value
    End Set
  End Property

  Private mstrBigIcon As String

  ''' <summary>
  ''' The picture-name setters are Friend, so outside this assembly the names can only be read,
  ''' through the matching public *Name properties.
  ''' </summary>
  Friend Property BigIcon() As String
    Get
      Return mstrBigIcon
    End Get
    Set(ByVal Value As String)
      mstrBigIcon = Value
    End Set
  End Property

  Public ReadOnly Property BigIconName() As String
    Get
      Return BigIcon
    End Get
  End Property

  Public ReadOnly Property StyleBigIcon() As System.Drawing.Icon
    Get
      ' Any exception is swallowed and yields Nothing, including the NullReferenceException when
      ' Layout is unset and any failure inside LoadResIcon, so callers must test the result
      ' rather than catch errors; StyleIcon, StyleBigBMPIcon, StyleBMPIcon and
      ' StyleBackgroundPicture follow the same pattern.
      Try
        StyleBigIcon = mobjLayout.ApplicationManager.LoadResIcon(BigIcon)
      Catch
        StyleBigIcon = Nothing
      End Try
    End Get
  End Property

  Private mstrIcon As String = NO_PICTURE

  Friend Property Icon() As String
    Get
      Return mstrIcon
    End Get
    Set(ByVal Value As String)
      mstrIcon = Value
    End Set
  End Property

  Public ReadOnly Property IconName() As String
    Get
      Return Icon
    End Get
  End Property

  Public ReadOnly Property StyleIcon() As System.Drawing.Icon
    Get
      Try
        StyleIcon = mobjLayout.ApplicationManager.LoadResIcon(Icon)
      Catch
        StyleIcon = Nothing
      End Try
    End Get
  End Property

  Public ReadOnly Property BigBMPIconName() As String
    Get
      Return BigBMPIcon
    End Get
  End Property

  Private mstrBigBMPIcon As String

  Friend Property BigBMPIcon() As String
    Get
      Return mstrBigBMPIcon
    End Get
    Set(ByVal Value As String)
      mstrBigBMPIcon = Value
    End Set
  End Property

  ''' <summary>
  ''' Unlike the two icon properties, this and the other BMP and background getters go through
  ''' LoadResBMP and return a System.Drawing.Image.
  ''' </summary>
  Public ReadOnly Property StyleBigBMPIcon() As System.Drawing.Image
    Get
      Try
        StyleBigBMPIcon = mobjLayout.ApplicationManager.LoadResBMP(BigBMPIcon)
      Catch
        StyleBigBMPIcon = Nothing
      End Try
    End Get
  End Property

  Public ReadOnly Property BMPIconName() As String
    Get
      Return BMPIcon
    End Get
  End Property

  Private mstrBMPIcon As String

  Friend Property BMPIcon() As String
    Get
      Return mstrBMPIcon
    End Get
    Set(ByVal Value As String)
      mstrBMPIcon = Value
    End Set
  End Property

  Public ReadOnly Property StyleBMPIcon() As System.Drawing.Image
    Get
      Try
        StyleBMPIcon = mobjLayout.ApplicationManager.LoadResBMP(BMPIcon)
      Catch
        StyleBMPIcon = Nothing
      End Try
    End Get
  End Property

  Dim mstrBackgroundPicture As String = NO_PICTURE

  Friend Property BackgroundPicture() As String
    Get
      BackgroundPicture = mstrBackgroundPicture
    End Get
    Set(ByVal BackgroundPictureValue As String)
      mstrBackgroundPicture = BackgroundPictureValue
    End Set
  End Property

  Public ReadOnly Property BackgroundPictureName() As String
    Get
      Return BackgroundPicture
    End Get
  End Property

  Public ReadOnly Property StyleBackgroundPicture() As System.Drawing.Image
    Get
      Try
        StyleBackgroundPicture = mobjLayout.ApplicationManager.LoadResBMP(BackgroundPicture)
      Catch
        StyleBackgroundPicture = Nothing
      End Try
    End Get
  End Property

  ''' <summary>
  ''' New styles align to the left until Alignment is set.
  ''' </summary>
  Private mlngAlignment As FieldControlAlignEnum = FieldControlAlignEnum.fcLeft

  Public Property Alignment() As FieldControlAlignEnum
    Get
      Alignment = mlngAlignment
    End Get
    Set(ByVal Value As FieldControlAlignEnum)
      mlngAlignment = Value
    End Set
  End Property

  Private Sub New()

  End Sub

  ''' <summary>
  ''' Matches on Name ignoring case, so two distinct styles whose names differ only in case
  ''' compare equal; obj must not be Nothing, or reading obj.Name throws. As an Overloads it
  ''' leaves Object.Equals and GetHashCode on reference identity, so calls typed as Object still
  ''' compare references.
  ''' </summary>
  Public Overloads Function Equals(ByVal obj As CXFormatStyle) As Boolean

    Return (String.Compare(Name, obj.Name, True) = 0)

  End Function

  Friend Shared Function NewStyle() As CXFormatStyle
    Dim objStyle As New CXFormatStyle

    Return objStyle

  End Function
  ''' <summary>
  ''' Returns Object as ICloneable requires, so callers cast the result back to CXFormatStyle.
  ''' </summary>
  Public Function Clone() As Object Implements System.ICloneable.Clone
    Clone = CloneIt(Me)
  End Function


End Class
