Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Reflection

#Region " Web Menus "

' Base class of the main menu and side menu. 
' Handles the writing of the main menu and its items collection.
Public MustInherit Class CXWebMenuBase
    Inherits WebControl
    Implements IPostBackEventHandler

    ' ArrayList of objects that needs to be rendered as variable in JavaScript.
    Private _objList As New ArrayList
    ' ArrayList of items objects that needs to be rendered as html. 
    Private _itemsList As New ArrayList

    Private _items As CXWebMenuItems

    ''' <summary>
    ''' Key under which the script include is registered with the page, so several menus on one
    ''' page emit only one script tag.
    ''' </summary>
    Private Const WEBMENU_SCRIPT_ID As String = "{C237DCFF-6610-45a4-AD4A-F62EC5AF6289}"
    Private Const WEBMENU_SCRIPT As String = "<SCRIPT LANGUAGE='JavaScript' SRC='/aspnet_client/powerasp.net/pasp_aspnet_menu.js'></SCRIPT>"

    ''' <summary>
    ''' Shared, so the prefix worked out on the first call is cached for every menu instance in
    ''' the application domain, and later configuration changes are not picked up.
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
            ' With no setting the prefix is empty, so the file name comes back unchanged as a
            ' relative URL.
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
    ''' Persisted as inner markup of the control tag. Derived menus override this property only
    ''' to return the same collection.
    ''' </summary>
    <PersistenceMode(PersistenceMode.InnerProperty), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
     Public Overridable ReadOnly Property Items() As CXWebMenuItems
        Get
            ' Created on first access and linked back to this menu. OnPreRender and
            ' RenderContents use the field directly, so they depend on this property having
            ' been read first.
            If _items Is Nothing Then
                _items = New CXWebMenuItems
                _items.Menu = Me
            End If
            Return _items
        End Get
    End Property

    <System.ComponentModel.TypeConverter(GetType(WebColorConverter)), Category("Layout")> _
    Public Property HighLightColor() As Color
        Get
            ' Kept in ViewState so a colour set in code survives postbacks. It falls back to
            ' Blue when it has never been set.
            Dim o As Object = ViewState("HIGHLIGHTCOLOR")
            If o Is Nothing Then
                Return Color.Blue
            End If
            Return CType(o, Color)
        End Get
        Set(ByVal Value As Color)
            ViewState("HIGHLIGHTCOLOR") = Value
        End Set
    End Property

    <Category("Layout")> _
    Public Property ExpandedIcon() As String
        Get
            Dim o As Object = ViewState("ExpandedIcon")
            If o Is Nothing Then
                ' The default icon path goes through the same cached client file prefix.
                Return GetClientFileUrl("arrow_right.gif")
            End If
            Return CType(o, String)
        End Get
        Set(ByVal Value As String)
            ViewState("ExpandedIcon") = Value
        End Set
    End Property

    <Category("Layout"), System.ComponentModel.TypeConverter(GetType(WebColorConverter))> _
    Public Property NormalColor() As Color
        Get
            Dim o As Object = ViewState("NORMALCOLOR")
            If o Is Nothing Then
                Return Color.White
            End If
            Return CType(o, Color)
        End Get
        Set(ByVal Value As Color)
            ViewState("NORMALCOLOR") = Value
        End Set
    End Property

    ''' <summary>
    ''' Makes the control's outer element a div.
    ''' </summary>
    Protected Overrides ReadOnly Property TagKey() As System.Web.UI.HtmlTextWriterTag
        Get
            Return HtmlTextWriterTag.Div
        End Get
    End Property

    ''' <summary>
    ''' Gives each top-level item's child collection a client id base and then prepares it. For
    ''' ClientID "Menu1", item 0 gets "Menu1_Items_0", which matches the variable name that
    ''' OnPreRender registers for that item.
    ''' </summary>
    Protected Overridable Sub PrepareMenu()
        Dim i As Int32
        For i = 0 To Items.Count - 1
            Items(i).Menu = Me
            Items(i).Items.Menu = Me
            Items(i).Items.BaseID = ClientID + "_Items_" + i.ToString
            Items(i).Items.PrepareControls()
        Next
    End Sub

    ''' <summary>
    ''' Writes every registered object string, in registration order, inside a single script
    ''' block.
    ''' </summary>
    Protected Overridable Sub RenderItemsVariable(ByVal writer As HtmlTextWriter)
        ' Generates the script to render the objects , which needs to be externalized as variables. 
        writer.WriteLine("<script language='JavaScript'>")
        Dim i As Int32
        For i = 0 To _objList.Count - 1
            writer.WriteLine(CStr(_objList(i)))
        Next
        writer.WriteLine("</script>")
    End Sub

    Protected Overridable Sub RenderItems(ByVal writer As HtmlTextWriter)
        ' Render the menu items as html , for the menuitems registered to this menu.
        Dim i As Int32
        ' Walks the registered collections from last to first, rendering each one hidden
        ' ("none"). The top-level collection in RenderContents is rendered as "block".
        For i = _itemsList.Count - 1 To 0 Step -1
            DirectCast(_itemsList(i), CXWebMenuItems).RenderMenuItems(writer, "none", -1, 1, 0)
        Next
    End Sub

    Public Sub RegisterObject(ByVal obj As String)
        ' Registers menu items generated by the menu control.
        ' To be rendered outside the html . Thse act as client object variables in the page.
        _objList.Add(obj)
    End Sub

    Public Sub RegisterItems(ByVal items As CXWebMenuItems)
        ' Regsiters the menuitems as html still to be rendered for this menu. 
        _itemsList.Add(items)
    End Sub

    ''' <summary>
    ''' Registers the shared script include once per page. Then, only when the control is not
    ''' sited, it registers one client WebMenu object per top-level item. For ClientID "Menu1",
    ''' item 0 with DrawVert True and the default colours, it registers: var Menu1_Items_0_obj =
    ''' new WebMenu(Menu1_Items_0,null,true,"White","Blue");
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
        MyBase.OnPreRender(e)
        ' Prepares the menu items html and the menu items client objects. 
        If Not Page.IsClientScriptBlockRegistered(WEBMENU_SCRIPT_ID) Then
            Page.RegisterClientScriptBlock(WEBMENU_SCRIPT_ID, WEBMENU_SCRIPT)
        End If
        _items.BaseID = ClientID + "_Items"
        ' At run time Site is Nothing. On a design surface the control is sited, so no client
        ' objects are registered and no child collections are prepared.
        If Site Is Nothing Then
            Dim i As Int32
            For i = 0 To Items.Count - 1
                RegisterObject(String.Format("var {0}_obj = new WebMenu({0},null,{1},""{2}"",""{3}"");", _
                    ClientID + "_Items_" + i.ToString, Items.DrawVert.ToString.ToLower, _
                    ColorTranslator.ToHtml(NormalColor), _
                    ColorTranslator.ToHtml(HighLightColor)))
            Next
            PrepareMenu()
        End If
    End Sub

    ''' <summary>
    ''' Requires the menu to be inside a server form. The control style is copied aside and
    ''' reset so the base class writes the div's other attributes without style attributes, and
    ''' is then restored so the style itself stays unchanged.
    ''' </summary>
    Protected Overrides Sub AddAttributesToRender(ByVal writer As System.Web.UI.HtmlTextWriter)
        If Not Page Is Nothing Then
            Page.VerifyRenderingInServerForm(Me)
        End If
        Dim style As New Style
        style.CopyFrom(ControlStyle)
        ControlStyle.Reset()
        MyBase.AddAttributesToRender(writer)
        ControlStyle.CopyFrom(style)
    End Sub

    Protected Overrides Sub RenderContents(ByVal writer As System.Web.UI.HtmlTextWriter)
        _items.RenderMenuItems(writer, "block", -1, 1, 1)
    End Sub

    ''' <summary>
    ''' The nested item markup and the client object script are written after the closing div,
    ''' items first and script second, so they sit outside the menu's own element.
    ''' </summary>
    Public Overrides Sub RenderEndTag(ByVal writer As HtmlTextWriter)
        MyBase.RenderEndTag(writer)
        'render the items if the menu is not within a repeater template
        If Site Is Nothing Then
            RenderItems(writer)
            RenderItemsVariable(writer)
        End If
    End Sub

#Region " View State Storage -- 5/1/01 "
    ''' <summary>
    ''' Item tracking starts together with the control's, so item changes made after this point
    ''' are saved.
    ''' </summary>
    Protected Overrides Sub TrackViewState()
        ' Mark all of our Item objects as needing to be tracked for changes
        MyBase.TrackViewState()
        DirectCast(Items, IStateManager).TrackViewState()
    End Sub

    ''' <summary>
    ''' First holds the base state and Second holds the items' state. LoadViewState reads back
    ''' this same shape.
    ''' </summary>
    Protected Overrides Function SaveViewState() As Object
        ' Must strongly type collections and objects when persisting
        Return New Pair(MyBase.SaveViewState(), DirectCast(Items, IStateManager).SaveViewState())
    End Function

    Protected Overrides Sub LoadViewState(ByVal savedState As Object)
        ' Assumes the saved state is the Pair built by SaveViewState.
        Dim p As Pair = CType(savedState, Pair)
        MyBase.LoadViewState(p.First)
        DirectCast(Items, IStateManager).LoadViewState(p.Second)
    End Sub
#End Region

    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent

    End Sub
End Class

<DesignerAttribute(GetType(System.Web.UI.Design.ControlDesigner)), _
ToolboxData("<{0}:CXWebMainMenu runat=server></{0}:CXWebMainMenu>")> _
Public Class CXWebMainMenu
    Inherits CXWebMenuBase

    Sub New()
        ' The main menu lays out its top-level items with DrawVert set to True, which reaches
        ' the client as "true" in each WebMenu object. The side menu keeps the collection's
        ' own default.
        Items.DrawVert = True
    End Sub

    Public Overrides ReadOnly Property Items() As CXWebMenuItems
        Get
            Return MyBase.Items
        End Get
    End Property
End Class

<DesignerAttribute(GetType(System.Web.UI.Design.ControlDesigner)), _
ToolboxData("<{0}:CXWebSideMenu runat=server></{0}:CXWebSideMenu>")> _
Public Class CXWebSideMenu
    Inherits CXWebMenuBase

    Public Overrides ReadOnly Property Items() As CXWebMenuItems
        Get
            Return MyBase.Items
        End Get
    End Property

End Class

#End Region
