Imports System.Drawing

''' <summary>
''' Holds one named display style; New is Private, so NewStyle is the only way to create one, and
''' CXFormatStyles.Add sets Parent so the Style* getters can reach the application manager.
''' </summary>
<Serializable()> _
Public Class CXFormatStyle
	Implements System.ICloneable

	''' <summary>
	''' Initial value of Icon and BackgroundPicture; the other picture names start as Nothing.
	''' </summary>
	Const NO_PICTURE As String = ""

	Private mstrName As String
	Private mobjFont As Font
	Private mobjForeColor As Color
	Private mobjBackColor As Color
	Private mstrIcon As String
	Private mstrBigIcon As String
	Private mstrBMPIcon As String
	Private mstrBigBMPIcon As String
	Private mstrBackgroundPicture As String
	Private mlngAlignment As FieldControlAlignEnum

	''' <summary>
	''' Owning collection; the resource getters climb from it to the layout file's
	''' ApplicationManager.
	''' </summary>
	Private mobjParent As CXFormatStyles
	Friend Property Parent() As CXFormatStyles
		Get
			Parent = mobjParent
		End Get
		Set(ByVal Value As CXFormatStyles)
			mobjParent = Value
		End Set
	End Property

	Public Property Name() As String
		Get
			Name = mstrName
		End Get
		Set(ByVal Value As String)
			mstrName = Value
		End Set
	End Property

	''' <summary>
	''' Starts as Nothing, because New sets no font.
	''' </summary>
	Public Property Font() As System.Drawing.Font
		Get
			Font = mobjFont
		End Get
		Set(ByVal Value As System.Drawing.Font)
			mobjFont = Value
		End Set
	End Property

	Public Property ForeColor() As System.Drawing.Color
		Get
			ForeColor = mobjForeColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
			mobjForeColor = Value
		End Set
	End Property

	Public Property BackColor() As System.Drawing.Color
		Get
			BackColor = mobjBackColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
			mobjBackColor = Value
		End Set
	End Property

	''' <summary>
	''' Resource name kept Friend, so outside code can read it through BigIconName but only this
	''' assembly can set it.
	''' </summary>
	Friend Property BigIcon() As String
		Get
			BigIcon = mstrBigIcon
		End Get
		Set(ByVal Value As String)
			mstrBigIcon = Value
		End Set
	End Property

	Public ReadOnly Property BigIconName() As String
		Get
			Return Me.BigIcon
		End Get
	End Property

	''' <summary>
	''' Loads on every read through Parent.Parent.ApplicationManager.LoadResIcon; any exception,
	''' including one from a style with no Parent, yields Nothing instead of propagating.
	''' </summary>
	Public ReadOnly Property StyleBigIcon() As System.Drawing.Icon
		Get
			Try
				StyleBigIcon = Me.Parent.Parent.ApplicationManager.LoadResIcon(Me.BigIcon)
			Catch
				StyleBigIcon = Nothing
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
			Return Me.Icon
		End Get
	End Property

	Public ReadOnly Property StyleIcon() As System.Drawing.Icon
		Get
			Try
				StyleIcon = Me.Parent.Parent.ApplicationManager.LoadResIcon(Me.Icon)
			Catch
				StyleIcon = Nothing
			End Try
		End Get
	End Property

	Public ReadOnly Property BigBMPIconName() As String
		Get
			Return Me.BigBMPIcon
		End Get
	End Property

	Friend Property BigBMPIcon() As String
		Get
			BigBMPIcon = mstrBigBMPIcon
		End Get
		Set(ByVal Value As String)
			mstrBigBMPIcon = Value
		End Set
	End Property

	''' <summary>
	''' Same guarded lookup as StyleBigIcon, but through LoadResBMP, returning an Image.
	''' </summary>
	Public ReadOnly Property StyleBigBMPIcon() As System.Drawing.Image
		Get
			Try
				StyleBigBMPIcon = Me.Parent.Parent.ApplicationManager.LoadResBMP(Me.BigBMPIcon)
			Catch
				StyleBigBMPIcon = Nothing
			End Try
		End Get
	End Property

	Public ReadOnly Property BMPIconName() As String
		Get
			Return Me.BMPIcon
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

	Public ReadOnly Property StyleBMPIcon() As System.Drawing.Image
		Get
			Try
				StyleBMPIcon = Me.Parent.Parent.ApplicationManager.LoadResBMP(Me.BMPIcon)
			Catch
				StyleBMPIcon = Nothing
			End Try
		End Get
	End Property

	Friend Property BackgroundPicture() As String
		Get
			BackgroundPicture = mstrBackgroundPicture
		End Get
		Set(ByVal Value As String)
			mstrBackgroundPicture = Value
		End Set
	End Property

	Public ReadOnly Property BackgroundPictureName() As String
		Get
			Return Me.BackgroundPicture
		End Get
	End Property

	''' <summary>
	''' Same guarded LoadResBMP lookup; a failing load returns Nothing.
	''' </summary>
	Public ReadOnly Property StyleBackgroundPicture() As System.Drawing.Image
		Get
			Try
				StyleBackgroundPicture = Me.Parent.Parent.ApplicationManager.LoadResBMP(Me.BackgroundPicture)
			Catch
				StyleBackgroundPicture = Nothing
			End Try
		End Get
	End Property

	Public Property Alignment() As FieldControlAlignEnum
		Get
			Alignment = mlngAlignment
		End Get
		Set(ByVal Value As FieldControlAlignEnum)
			mlngAlignment = Value
		End Set
	End Property

	''' <summary>
	''' Sets the system window colours and left alignment, while Font and Name stay Nothing.
	''' </summary>
	Private Sub New()
		' initialisiert neues Objekt (privat von NewStyle aufgerufen)
		Me.ForeColor = SystemColors.WindowText
		Me.BackColor = SystemColors.Window
		Me.Alignment = FieldControlAlignEnum.fcLeft
		Me.Icon = NO_PICTURE
		Me.BackgroundPicture = NO_PICTURE
	End Sub

	''' <summary>
	''' Overload that matches by Name with case ignored, so 'Header' equals 'HEADER';
	''' CXFormatStyles.Contains(CXFormatStyle) depends on it, and passing Nothing throws when
	''' obj.Name is read.
	''' </summary>
	Public Function Equals(ByVal obj As CXFormatStyle) As Boolean
		Return (String.Compare(Me.Name, obj.Name, True) = 0)
	End Function

	''' <summary>
	''' Returns a style with no Parent; a caller other than CXFormatStyles.Add must set Parent
	''' before the Style* getters can load anything.
	''' </summary>
	Friend Shared Function NewStyle() As CXFormatStyle
		Return New CXFormatStyle
	End Function

	''' <summary>
	''' Copying is left entirely to HelpFunctions.CloneIt, and this class does not adjust Parent
	''' afterwards.
	''' </summary>
	Public Function Clone() As Object Implements System.ICloneable.Clone
		Return HelpFunctions.CloneIt(Me)
	End Function
End Class
