Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls


''' <summary>
''' A multi-line TextBox with two render paths. In browsers that pass
''' DetermineRenderClientScript's checks, it renders a hidden textarea plus an h:HtmlArea
''' element wired to external script files; otherwise it renders as an ordinary textarea.
''' </summary>
Public Class HtmlEditor
	Inherits TextBox

	'#### Private Variables

	Private _renderClientScript As Boolean
	''' <summary>
	''' Shared across all instances and requests: it is computed once, by the first call that
	''' needs it, and reused from then on.
	''' </summary>
	Private Shared ClientFilesUrlPrefix As String = Nothing


	'#### Public (Property) Methods

	<System.ComponentModel.DefaultValue(True), _
	System.ComponentModel.Category("Behavior"), _
	System.ComponentModel.Description("Whether to enable the client script based HTML editor.")> _
	Public Property EnableClientScript() As Boolean
		Get
			' Unset view state means the default True, matching the DefaultValue attribute.
			Dim o As Object = ViewState("EnableClientScript")
			Return CType(IIf(o Is Nothing, True, o), Boolean)
		End Get
		Set(ByVal Value As Boolean)
			ViewState("EnableClientScript") = Value
		End Set
	End Property


	'#### Public (Override Property) Methods

	<System.ComponentModel.DefaultValue(TextBoxMode.MultiLine), _
	System.ComponentModel.Browsable(False), _
	System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
	Public Overrides Property TextMode() As TextBoxMode
		Get
			Return MyBase.TextMode
		End Get
		Set(ByVal value As TextBoxMode)
			' Only MultiLine is accepted, since both render paths produce a textarea.
			If value <> TextBoxMode.MultiLine Then
				Throw New ArgumentOutOfRangeException("value")
			Else
				MyBase.TextMode = value
			End If
		End Set
	End Property


	'#### Constructor

	Sub New()
		MyBase.New()
		' Set on the base property so the MultiLine check above is not involved.
		MyBase.TextMode = TextBoxMode.MultiLine
	End Sub


	'#### Private Methods
	Private Sub DetermineRenderClientScript()
		' Assume parent does not support client script.
		Me._renderClientScript = False
		' Ensure we have a page.
		If (Not Me.Page Is Nothing) AndAlso (Not Me.Page.Request Is Nothing) AndAlso Me.EnableClientScript Then
			' Check the browser to see if it supports the client script.
			Dim capabilities As HttpBrowserCapabilities = Me.Page.Request.Browser
			' Do we have: ECMA >= v1.2
			Dim supportsScript As Boolean = capabilities.EcmaScriptVersion.CompareTo(New Version(1, 2)) >= 0
			' Do we have: IE >= v4.0 (version we have tested against).
			Dim supportsOM As Boolean = capabilities.MSDomVersion.Major >= 4
			' Do we have: IE >= v5.5
			Dim supportsEditing As Boolean = capabilities.MajorVersion > 5 OrElse (capabilities.MajorVersion = 5 AndAlso capabilities.MinorVersion >= 0.5)

			' True only when all three checks pass: ECMAScript 1.2 or later, an MS DOM major
			' version of 4 or more, and the MajorVersion/MinorVersion test. A missing page or
			' request, or EnableClientScript set to False, leaves it False, and Render then
			' falls back to the plain textarea.
			Me._renderClientScript = CType(IIf(supportsScript AndAlso supportsOM AndAlso supportsEditing, 1, 0), Boolean)
		End If
	End Sub

	''' <summary>
	''' Returns the cached prefix followed by fileName. With no clientScriptsLocation setting
	''' the prefix is empty, so the bare file name is used as a relative URL.
	''' </summary>
	Private Function GetClientFileUrl(ByVal fileName As String) As String
		' Check whether or not we already determined the prefix.
		If ClientFilesUrlPrefix Is Nothing Then
			' Could not determine, set to default, build from context.
			' The prefix, if specified, should be an absolute or relative URL 
			' with an optional format item token for the assembly name and version. 
			' This enables automatic versioning of the control javascript.
			Dim prefix As String = Nothing
			' Save values, first try to read from the current context.
			If Not Me.Context Is Nothing Then
				' Get the webControls configSection for this context.
				Dim configSection As IDictionary = CType(Me.Context.GetConfig("system.web/webControls"), IDictionary)
				' The clientScriptsLocation attribute is read only when a
				' system.web/webControls config section is present.
				If Not configSection Is Nothing Then
					' Get the optional clientScriptsLocation attribute value.
					prefix = CType(configSection("clientScriptsLocation"), String)
				End If
			End If
			' If still null, then specify an empty string.
			If prefix Is Nothing Then
				' An empty prefix is cached too, so the config is never read again.
				prefix = String.Empty
			ElseIf prefix.IndexOf("{0}") >= 0 Then
				' If a format item token is present, then inject the versioning folder.
				Dim assemblyInfo As System.Reflection.AssemblyName = Me.GetType.Assembly.GetName()
				' Format item {0} receives the lowercased assembly name with dots as
				' underscores, and {1} the version with dots as underscores. For example, name
				' A.B with version 1.0.2204.21 gives a_b and 1_0_2204_21.
				Dim name As String = assemblyInfo.Name.Replace("."c, "_"c).ToLower()
				' Build version suffix: 1_0_2204_21
				Dim version As String = assemblyInfo.Version.ToString.Replace("."c, "_"c)
				' Inject the versioning folder name into the prefix.
				prefix = String.Format(prefix, name, version)
			End If
			' Save the result to the shared prefix variable.
			ClientFilesUrlPrefix = prefix
		End If
		' Build the file Url from the cached prefix and file name parameters.
		Return ClientFilesUrlPrefix & fileName
	End Function

	Private Function GetClientIncludes() As String
		' Emits a script include for HtmlArea.js and an import that binds the h namespace
		' prefix to HtmlArea.htc, the element implementation used by Render's h:HtmlArea tag.
		Return String.Format("<script language=""JavaScript"" src=""{0}""></script>" & vbCrLf & "<?xml:namespace prefix=""h""/>" & vbCrLf & "<?import namespace=""h"" implementation=""{1}""/>", GetClientFileUrl("HtmlArea.js"), GetClientFileUrl("HtmlArea.htc"))
	End Function


	'#### Override (Non-Property) Methods

	Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
		MyBase.OnPreRender(e)
		' This is decided here so that OnPreRender's registrations and Render's output use the
		' same flag for the request.
		DetermineRenderClientScript()
		' If rendering client script, just need to include external script reference.
		If Me._renderClientScript Then
			' Keying by type name registers the include block and startup script once per
			' page, however many editors it contains.
			Dim clientKey As String = GetType(HtmlEditor).FullName
			Page.RegisterClientScriptBlock(clientKey, GetClientIncludes())
			' Each editor adds its quoted ClientID to the HtmlAreaList client array.
			Page.RegisterArrayDeclaration("HtmlAreaList", "'" & Me.ClientID & "'")
			Page.RegisterStartupScript(clientKey, "<script language=""JavaScript"">ha_InitializeElements()</script>")
		End If
	End Sub

	Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
		If (Not Me._renderClientScript) Then
			' Render back as normal (textarea) control.
			MyBase.Render(writer)
		Else
			' Attributes must be added before RenderBeginTag, so the id, name and style below
			' apply to the textarea, not the span.
			writer.RenderBeginTag(HtmlTextWriterTag.Span)
			writer.AddAttribute(HtmlTextWriterAttribute.Id, Me.ClientID)
			' Set HTML area name match underlying textarea control name.
			writer.AddAttribute(HtmlTextWriterAttribute.Name, Me.UniqueID)
			writer.AddStyleAttribute("display", "none")
			writer.RenderBeginTag(HtmlTextWriterTag.Textarea)
			' Text is HTML-encoded so markup in it becomes textarea content instead of page
			' markup.
			writer.Write(HttpUtility.HtmlEncode(Me.Text))
			writer.RenderEndTag() ' TextArea
			writer.WriteLine()
			' Control styles go on the visible HtmlArea element, and only when a style object
			' has been created.
			If Me.ControlStyleCreated Then
				Me.ControlStyle.AddAttributesToRender(writer, Me)
			End If
			' Set HTML area name to underlying textarea control name followed by "HtmlArea".
			writer.AddAttribute(HtmlTextWriterAttribute.Id, Me.ClientID & "HtmlArea")
			' Pass control references as script function arguments so will survive renaming.
			writer.AddAttribute("onHtmlChanged", "ha_OnHtmlChanged(this, document.all['" & Me.ClientID & "'])", False)
			writer.RenderBeginTag("h:HtmlArea")
			writer.RenderEndTag()
			' Closes the span opened at the start.
			writer.RenderEndTag()
		End If
	End Sub

End Class
