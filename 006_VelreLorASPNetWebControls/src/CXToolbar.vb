Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.Design.WebControls
Imports System.ComponentModel
Imports VelreLor.Configuration
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Reflection
Imports System.Collections


#Region " Web Toolbar "

<ToolboxData("<{0}:CXToolbar runat=server></{0}:CXToolbar>")> _
<DesignerAttribute(GetType(System.Web.UI.Design.ControlDesigner))> _
Public Class CXToolbar
	Inherits WebControl
	Implements IPostBackEventHandler

	''' <summary>
	''' Raised once per postback from a toolbar button. The event arguments carry the clicked
	''' button's ID.
	''' </summary>
	Public Event ButtonClick As CXToolbarEventHandler

	''' <summary>
	''' ctsToolbar renders hover-highlighted button cells in one row. ctsSiteBar renders header
	''' cells, each followed by a separator image.
	''' </summary>
	Public Enum CXToolbarStyleConstants
		ctsToolbar = 0
		ctsSiteBar = 1
	End Enum

	<DefaultValue(0)> _
	Public Property ToolbarStyle() As CXToolbarStyleConstants
		Get
			Dim obj As Object = ViewState("ToolbarStyle")
			If obj Is Nothing Then
				Return CXToolbarStyleConstants.ctsToolbar
			End If
			Return CType(obj, CXToolbarStyleConstants)
		End Get
		Set(ByVal Value As CXToolbarStyleConstants)
			ViewState("ToolbarStyle") = Value
		End Set
	End Property

	''' <summary>
	''' OnInit assigns Root plus "/Images" on every request. A value saved in view state is then
	''' restored over it when view state loads.
	''' </summary>
	Public Property ImageFolder() As String
		Get
			Dim obj As Object = ViewState("ImageFolder")
			If obj Is Nothing Then
				Return String.Empty
			End If
			Return CType(obj, String)
		End Get
		Set(ByVal Value As String)
			ViewState("ImageFolder") = Value
		End Set
	End Property

	<DefaultValue("")> _
	Public Property BackgroundImage() As String
		Get
			Dim obj As Object = ViewState("BackgroundImage")
			If obj Is Nothing Then
				Return String.Empty
			End If
			Return CType(obj, String)
		End Get
		Set(ByVal Value As String)
			ViewState("BackgroundImage") = Value
		End Set
	End Property

	''' <summary>
	''' Created with a back-reference to this toolbar and never reassigned in this class, so it
	''' exists before any view-state call.
	''' </summary>
	Private mButtons As CXToolbarButtons = New CXToolbarButtons(Me)

	<Category("Data"), _
	DefaultValue(""), _
	PersistenceMode(PersistenceMode.InnerProperty), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
	Public ReadOnly Property Buttons() As CXToolbarButtons
		Get
			Return mButtons
		End Get
	End Property

	'Declare the controls: No controls are used in this custom control 

	Public Sub New()
		MyBase.New()

	End Sub


#Region " Lithium Hack Support "

	' We need to determine the level of client script support available on this browser before adding
	' attributes that could leak through.
	Private _renderClientScript As Boolean
	Private _renderPopupScript As Boolean

	<Description("Whether to enable the client script based functionality ."), _
	Category("Behavior"), _
	DefaultValue(True)> _
	Public Property EnableClientScript() As Boolean
		Get
			Dim obj As Object = ViewState("EnableClientScript")
			If obj Is Nothing Then
				Return True
			End If
			Return CType(obj, Boolean)
		End Get
		Set(ByVal Value As Boolean)
			ViewState("EnableClientScript") = Value
		End Set
	End Property

	''' <summary>
	''' Both flags start False and stay False without a page, without a request, or with
	''' EnableClientScript off. Client script needs ECMAScript 1.2 or later and an MS DOM
	''' version of 4 or later. The second flag also needs browser version 5.5 or later, where
	''' MinorVersion is the fractional part: 5.5 gives MinorVersion 0.5 and passes, 5.01 gives
	''' 0.01 and fails, and 6.0 passes on the major version alone.
	''' </summary>
	Private Sub DetermineClientScriptLevel()
		_renderClientScript = False
		_renderPopupScript = False
		If Not Page Is Nothing AndAlso Not Page.Request Is Nothing AndAlso EnableClientScript Then

			' Introduce the new browser capabilities object
			Dim bc As HttpBrowserCapabilities = Page.Request.Browser
			Dim supportsIE55 As Boolean
			Dim supportsIE4 As Boolean
			Dim supportsJscript12 As Boolean = bc.EcmaScriptVersion.CompareTo(New System.Version(1, 2)) >= 0

			supportsIE4 = bc.MSDomVersion.Major >= 4

			supportsIE55 = ((bc.MajorVersion > 5) OrElse ((bc.MajorVersion = 5) AndAlso (bc.MinorVersion >= 0.5)))

			_renderClientScript = (supportsJscript12 AndAlso supportsIE4)
			_renderPopupScript = (_renderClientScript AndAlso supportsIE55)
		End If
	End Sub

	''' <summary>
	''' A separate shared cache from the menu's, with the same formatting rules and the same
	''' once-per-application-domain behaviour.
	''' </summary>
	Private Shared ClientFilesUrlPrefix As String
	Private Function GetClientFileUrl(ByVal fileName As String) As String
		If ClientFilesUrlPrefix Is Nothing Then
			Dim url As String = Nothing
			If Not Context Is Nothing Then
				Dim cx As IDictionary = CType(Context.GetConfig("system.web/webControls"), IDictionary)
				If Not cx Is Nothing Then
					url = CStr(cx("clientScriptsLocation"))
				End If

			End If
			If url Is Nothing Then
				url = String.Empty
			ElseIf url.IndexOf("{0}") >= 0 Then
				Dim name As String
				Dim asmName As AssemblyName = Me.GetType().Assembly.GetName
				name = asmName.Name.Replace("."c, "_"c).ToLower
				Dim version As String = asmName.Version.ToString.Replace("."c, "_"c)
				url = String.Format(url, name, version)
			End If
			ClientFilesUrlPrefix = url
		End If
		Return ClientFilesUrlPrefix + fileName
	End Function

	''' <summary>
	''' Wraps the client file URL in a script include tag for registration in OnPreRender.
	''' </summary>
	Private Function GetClientScriptInclude(ByVal scriptFile As String) As String
		Return "<script language=""JavaScript"" src=""" + GetClientFileUrl(scriptFile) + """></script>"
	End Function

#End Region

	'Render the control to the client - this is how the control author controls
	'appearance in the designer and at runtime. 
	Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
		' The Root application setting, used below for the site-bar separator image. If the
		' setting is absent, the concatenation treats it as an empty string.
		Dim RootPath As String = ConfigurationSettings.AppSettings("Root")

		Dim button As CXToolbarButton
		If ToolbarStyle = CXToolbarStyleConstants.ctsToolbar Then
			' Hover handlers shared by every button cell. CXToolbarSelect is handed the URL of
			' the hot-state image.
			Dim ScriptString As String = " onmouseout=""CXToolbarUnSelect(this)"" onmouseover=""CXToolbarSelect(this,'" + GetClientFileUrl("ToolbarButtonHot.gif") + "')"" "
			If BackgroundImage = String.Empty Then
				writer.Write("<table ><tr>")
			Else
				writer.Write("<table style=""background-image:url(" + BackgroundImage + "); background-repeat:repeat-x;" + """>" + "<tr>")
			End If

			' Only visible buttons are written, each as one cell of a single table row.
			For Each button In Buttons
				If button.Visible Then
					writer.Write("<td style=""FONT-WEIGHT: bold;color:windowtext; padding-top:1px;padding-bottom:1px;padding-left:5px;padding-right:5px; cursor:default;vertical-align:top;"" cellpadding=""0"" cellspacing=""1"" border=""0""")

					If button.Enabled = False Then
						writer.Write(" disabled")
					End If

					' The page builds a postback call naming this control with the button ID
					' as argument, so a click comes back through RaisePostBackEvent carrying
					' that ID.
					writer.Write(" onclick=""javascript:" + Page.GetPostBackEventReference(Me, button.ID) & """")
					writer.Write(ScriptString)
					writer.Write("><nobr>")

					' The image path is the folder and the file joined by a slash. For
					' example, "/app/Images" and "save.gif" give "/app/Images/save.gif".
					If (button.Image <> String.Empty) Then
						writer.Write("<img src=""" + ImageFolder + "/" + button.Image + """ align=""absmiddle"" border=0>&nbsp;")
					End If

					writer.Write(button.Text)
					writer.Write("</nobr></td>")
				End If
			Next
			writer.Write("</tr></table>")
		Else
			' Each visible button becomes a nested table: an optional 18px icon cell, a text
			' cell, then a 2px separator cell.
			writer.Write("<table cellpadding=""0"" cellspacing=""0"" border=""0"">" + "<tr>")
			For Each button In Buttons
				If button.Visible Then
					writer.Write("<td><table cellpadding=""0"" cellspacing=""0"" border=""0"" class=""Siteheader2"">" & "<tr class=""Siteheader2"">")
					If (button.Image <> String.Empty) Then
						writer.Write("<td  Width=""18px"">")
						writer.Write("<img src=""" + ImageFolder + "/" + button.Image + """ align=""absmiddle"" border=0>&nbsp;")
						writer.Write("</td>")
					End If

					writer.Write("<td ")
					' Only ctbsButton-style entries get a hand cursor and a postback click.
					' Other styles render as plain text.
					If button.ButtonStyle = CXToolbarButton.CXToolbarButtonStyleConstants.ctbsButton Then
						writer.Write(" style=""CURSOR: hand""")

						If button.Enabled = False Then
							writer.Write(" disabled")
						End If

						writer.Write(" onclick=""javascript:" + Page.GetPostBackEventReference(Me, button.ID) & """")
					End If
					writer.Write(">")
					writer.Write(button.Text)
					writer.Write("</td>")
					writer.Write("<td  Width=""2px"">")
					writer.Write("<img src=""" & RootPath & "/images/ID_separator.gif"" align=""absmiddle"" border=0>&nbsp;")
					writer.Write("</td>")
					writer.Write("</tr></table></td>")
				End If
			Next
			writer.Write("</tr></table>")
		End If
	End Sub

	''' <summary>
	''' RaiseEvent does nothing when no handler is attached.
	''' </summary>
	Protected Sub OnButtonClick(ByVal e As CXToolbarEventArgs)
		RaiseEvent ButtonClick(Me, e)
	End Sub

	''' <summary>
	''' The argument is the button ID that Render placed in the postback reference.
	''' </summary>
	Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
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
		OnButtonClick(New CXToolbarEventArgs(eventArgument))
	End Sub

	''' <summary>
	''' Any failure while reading the setting is swallowed, so ImageFolder keeps its previous
	''' value.
	''' </summary>
	Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
		MyBase.OnInit(e)
		Try
			ImageFolder = ConfigurationSettings.AppSettings("Root") & "/Images"
		Catch
		End Try
	End Sub

	''' <summary>
	''' Expects the two-element array written by SaveViewState and throws on any other length.
	''' With no saved state, the base still loads Nothing and the buttons are left untouched.
	''' </summary>
	Protected Overrides Sub LoadViewState(ByVal savedState As Object)
		Dim baseState As Object = Nothing
		Dim myState As Object() = Nothing
		If Not savedState Is Nothing Then
			myState = CType(savedState, Object())
			If myState.Length <> 2 Then
				Throw New ArgumentException("Invalid view state")
			End If

			baseState = myState(0)
		End If

		MyBase.LoadViewState(baseState)
		If (myState Is Nothing) Then
			Return
		End If

		If Not myState(1) Is Nothing Then
			CType(mButtons, IStateManager).LoadViewState(myState(1))
		End If
	End Sub

	Protected Overrides Sub TrackViewState()
		MyBase.TrackViewState()
		If Not mButtons Is Nothing Then
			CType(mButtons, IStateManager).TrackViewState()
		End If
	End Sub

	''' <summary>
	''' Slot 0 holds the base state and slot 1 holds the buttons' state. When both are Nothing
	''' it returns Nothing, so the control adds nothing to the page's view state.
	''' </summary>
	Protected Overrides Function SaveViewState() As Object
		Dim i As Integer
		Dim myState As Object() = New Object(1) {}
		myState(0) = MyBase.SaveViewState()

		If Not mButtons Is Nothing Then
			myState(1) = CType(mButtons, IStateManager).SaveViewState()
		Else
			myState(1) = Nothing
		End If

		For i = 0 To 1
			If (Not myState(i) Is Nothing) Then
				Return myState
			End If
		Next

		Return Nothing
	End Function

	''' <summary>
	''' The script include is registered only for browsers that pass DetermineClientScriptLevel.
	''' Keying it by the type's full name makes several toolbars on one page share a single
	''' registration.
	''' </summary>
	Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
		MyBase.OnPreRender(e)

		DetermineClientScriptLevel()
		If _renderClientScript Then
			Page.RegisterClientScriptBlock(GetType(CXToolbar).FullName, GetClientScriptInclude("CXToolbar.js"))
		End If
	End Sub

End Class

#End Region
