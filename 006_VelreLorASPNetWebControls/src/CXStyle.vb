Imports System.ComponentModel
Imports System.Globalization
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Drawing

Public Class CXStyle
    Inherits System.Web.UI.WebControls.Style


#Region "CTORs"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Passing a StateBag makes the style keep its values, including BackImageUrl, in that bag
    ''' rather than in a bag of its own.
    ''' </summary>
    Public Sub New(ByVal bag As StateBag)
        MyBase.New(bag)
    End Sub

#End Region

#Region "Property for Background Image"

    '''Adds Background Image property to style
    <DefaultValue(""), _
    Bindable(True), _
    NotifyParentProperty(True), _
    Description("The background image of the Panel"), Category("Appearance")> _
    Public Overridable Property BackImageUrl() As String
        Get
            ' A value counts as set only when its view-state entry exists, so an unset
            ' property reads as an empty string rather than Nothing.
            If (IsSet(PROP_BACKIMAGEURL)) Then
                Return CStr(ViewState("BackImageUrl"))
            End If
            Return String.Empty
        End Get
        Set(ByVal value As String)
            ' Storing any value, even an empty string, marks the property as set for IsSet,
            ' IsEmpty, CopyFrom and MergeWith.
            ViewState("BackImageUrl") = value
        End Set
    End Property


    ''' <summary>
    ''' Property number for BackImageUrl, which IsSet and the other members pass.
    ''' </summary>
    Friend Const PROP_BACKIMAGEURL As Integer = &H1

#End Region


#Region "Methods from BASE"

    '''Hides the base class property to also check if the properties
    ''' added has any data to be rendered.
    Protected Friend Shadows ReadOnly Property IsEmpty() As Boolean
        Get
            ' Because this shadows rather than overrides, code holding the object as a plain
            ' Style still gets only the base check; the members of this class use this
            ' version.
            Return (MyBase.IsEmpty AndAlso Not IsSet(PROP_BACKIMAGEURL))
        End Get
    End Property

    '''Overridden from the base class to add the 
    ''' Background image property to the renderer
    Public Overrides Sub AddAttributesToRender(ByVal writer As _
     HtmlTextWriter, ByVal owner As WebControl)
        Dim str As String

        ' Base attributes are added first, so the background-image style follows the standard
        ' ones.
        MyBase.AddAttributesToRender(writer, owner)
        If (IsSet(PROP_BACKIMAGEURL)) Then
            str = Me.BackImageUrl
            ' A set but empty URL adds no attribute. For example, "~/img/bg.gif" with an owner
            ' is resolved to an application-rooted path and written as
            ' background-image:url(...); without an owner the stored text is used unchanged.
            If (str.Length > 0) Then
                If (Not owner Is Nothing) Then
                    str = owner.ResolveUrl(str)
                End If
                writer.AddStyleAttribute(HtmlTextWriterStyle.BackgroundImage, ("url(" + (str + ")")))
            End If
        End If
        Return
    End Sub

    ''Overridden to add the condition to copy the new 
    ''added property
    Public Overrides Sub CopyFrom(ByVal s As Style)
        Dim self As CXStyle

        If (Not s Is Nothing) Then
            MyBase.CopyFrom(s)
            If (TypeOf s Is CXStyle) Then
                self = CType(s, CXStyle)
                ' IsSet on the source already implies that it is not empty, so the URL is
                ' copied whenever the source has one set, replacing this style's value; a
                ' source that is not a CXStyle supplies only base properties.
                If ((Not self.IsEmpty AndAlso self.IsSet(PROP_BACKIMAGEURL))) Then
                    Me.BackImageUrl = self.BackImageUrl
                End If
            End If
        End If
        Return
    End Sub

    Friend Function IsSet(ByVal propNumber As Integer) As Boolean
        Dim key As String
        key = Nothing
        ' Maps a property number to its view-state key; any number other than PROP_BACKIMAGEURL leaves the
        ' key Nothing and returns False.
        Select Case propNumber
            Case PROP_BACKIMAGEURL
                key = "BackImageUrl"
                Exit Select
        End Select
        Return (Not key Is Nothing AndAlso Not ViewState(key) Is Nothing)

    End Function


    ''Overidden function to mearge property
    Public Overrides Sub MergeWith(ByVal s As Style)

        If (Not s Is Nothing) Then
            ' An empty target takes everything from the source through CopyFrom.
            If (IsEmpty) Then
                CopyFrom(s)
            Else

                MyBase.MergeWith(s)
                If (TypeOf s Is CXStyle) Then
                    Dim self As CXStyle = CType(s, CXStyle)
                    ' Merging never overwrites: the source URL is taken only when this style
                    ' has none set.
                    If ((Not self.IsEmpty AndAlso self.IsSet(PROP_BACKIMAGEURL) _
                         AndAlso Not IsSet(PROP_BACKIMAGEURL))) Then
                        Me.BackImageUrl = self.BackImageUrl
                    End If
                End If
            End If
        End If

    End Sub

    ''Overridden function to reset the state of all 
    '' style properties for control
    Public Overrides Sub Reset()


        ' The base reset clears the standard properties first; the background URL entry is
        ' then removed from view state when it is present.
        MyBase.Reset()
        If (Not IsEmpty) Then
            If (IsSet(PROP_BACKIMAGEURL)) Then
                ViewState.Remove("BackImageUrl")
            End If

            Return
        End If


    End Sub

#End Region

#Region "Custom Method of ToCSS()"

    'Added a method that is not available in regular framework
    'One can add own method

    Public Function ToCss() As String
        Dim str2 As String
        Dim fontWeight As FontUnit
        Dim strokeStyle As BorderStyle
        ' Declarations are appended in a fixed order: background image, text color, background
        ' color, font family, weight, style, decoration, size, then border.
        Dim str As String = New StringBuilder().ToString


        str2 = String.Empty
        fontWeight = Nothing
        strokeStyle = Nothing


        If (IsSet(PROP_BACKIMAGEURL)) Then
            str = (str + "background-image:")
            ' Unlike AddAttributesToRender, this writes the URL as stored, without ResolveUrl,
            ' so a "~" path stays unresolved.
            str = (str + ("url(" + (Me.BackImageUrl + ")")))
            str = (str + ";")


        End If

        Dim tmpFontColor As Color

        tmpFontColor = Me.ForeColor
        If (Not tmpFontColor.IsEmpty) Then
            str = (str + "color:")
            ' ColorTranslator.ToHtml gives a color name or a #RRGGBB value; an empty color
            ' adds nothing.
            str = (str + ColorTranslator.ToHtml(tmpFontColor))
            str = (str + ";")
        End If

        tmpFontColor = Me.BackColor
        If (Not tmpFontColor.IsEmpty) Then
            str = (str + "background-color:")
            str = (str + ColorTranslator.ToHtml(tmpFontColor))
            str = (str + ";")
        End If

        Dim font As FontInfo
        font = Me.Font
        str2 = font.Name

        If (Not (str2.Length = 0)) Then

            ' The font name text is wrapped in single quotes as one family value.
            str = (str + "font-family:'")
            str = (str + str2)
            str = (str + "';")

        End If

        If (font.Bold) Then
            str = (str + "font-weight:bold;")
        End If
        If (font.Italic) Then
            str = (str + "font-style:italic;")
        End If

        ' Decoration keywords are collected into one value; for example, underline plus
        ' overline gives "underline overline".
        str2 = String.Empty
        If (font.Underline) Then
            str2 += "underline"
        End If

        If (font.Strikeout) Then
            str2 += " line-through"
        End If

        If (font.Overline) Then
            str2 += " overline"
        End If

        If (Not (str2.Length = 0)) Then
            str = (str + "text-decoration:")
            str = (str + str2)
            str = (str + ";")
        End If

        fontWeight = font.Size

        If (Not fontWeight.IsEmpty) Then
            str = (str + "font-size:")
            ' Invariant culture keeps a dot as the decimal separator, so 10.5pt is written the
            ' same way under any server culture.
            str = (str + fontWeight.ToString(CultureInfo.InvariantCulture))
            str = (str + ";")
        End If


        Dim width As Unit
        str2 = String.Empty
        width = Me.BorderWidth
        strokeStyle = Me.BorderStyle

        If (Not width.IsEmpty) Then


            ' A width with no border style gets "solid" added so the shorthand draws a border;
            ' for example, 2px with NotSet gives "2px solid".
            str2 = width.ToString(CultureInfo.InvariantCulture)

            If (strokeStyle = System.Web.UI.WebControls.BorderStyle.NotSet) Then
                str2 = (str2 + " solid")
            End If
        End If


        Dim borderColor As Color = Me.BorderColor

        If (Not borderColor.IsEmpty) Then

            str2 = (str2 + (" " + ColorTranslator.ToHtml(borderColor)))
        End If

        If (Not strokeStyle = System.Web.UI.WebControls.BorderStyle.NotSet) Then


            ' The enum member name is written unchanged; for example, a width of 1px with
            ' Dashed and no color yields border:1px Dashed;.
            str2 = (str2 + " " + _
                    [Enum].Format(GetType(BorderStyle), strokeStyle, "G"))
        End If

        ' Nothing is written for the border when width, color and style are all unset.
        If (Not (str2.Length = 0)) Then
            str = (str + "border:")
            str = (str + str2)
            str = (str + ";")
        End If

        Return str
    End Function

#End Region

End Class
