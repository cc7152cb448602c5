Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.ComponentModel
Imports System.Resources
Imports System.Reflection
Imports System.Drawing
Partial Public Class SwitchboardItems
    Inherits CollectionBase
    Implements IStateManager

    ''' <summary>
    ''' Set to True by TrackViewState and never reset here; reported through IsTrackingViewState.
    ''' </summary>
    Private _isTrackingViewState As Boolean
    Friend Owner As SwitchboardGroup

    ''' <summary>
    ''' Takes the group that owns these items. LinkItem later reaches that group through an item's
    ''' Owner.Owner to put the group ID into the post-back argument.
    ''' </summary>
    Public Sub New(ByVal o As SwitchboardGroup)
        Owner = Nothing
        Owner = o
    End Sub

    ''' <summary>
    ''' A String index finds an item by ID, ignoring case, by scanning the whole list and returning
    ''' Nothing when no ID matches. Any other index goes through CInt and is used as a position, so
    ''' a position outside the list makes List.Item throw.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal Index As Object) As SwitchboardItem
        Get
            If TypeOf Index Is String Then
                Dim ID As String = CType(Index, String)
                Dim swItem As SwitchboardItem
                For Each swItem In Me
                    If (swItem.ID.ToLower = ID.ToLower) Then
                        Return swItem
                    End If
                Next
                Return Nothing
            Else
                Return CType(List.Item(CInt(Index)), SwitchboardItem)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Points the item back at this collection before adding it, which lets LinkItem walk from an
    ''' item to its group. Add does not check for duplicate IDs; the string indexer returns the
    ''' first match.
    ''' </summary>
    Public Overloads Sub Add(ByVal swItem As SwitchboardItem)
        swItem.Owner = Me
        List.Add(swItem)
    End Sub


    ReadOnly Property IsTrackingViewState() As Boolean Implements IStateManager.IsTrackingViewState
        Get
            Return _isTrackingViewState
        End Get
    End Property


    ''' <summary>
    ''' State is matched to items by position, so the same items must already be in the list, in the
    ''' same order, before this runs. Entry i goes to item i, and a saved array longer than the list
    ''' makes List.Item throw. Nothing is ignored.
    ''' </summary>
    Sub LoadViewState(ByVal state As Object) Implements IStateManager.LoadViewState
        If Not state Is Nothing Then

            Dim aState As Object() = Nothing
            Dim iterState As Integer
            aState = CType(state, Object())

            For iterState = 0 To aState.Length - 1

                CType(List.Item(iterState), IStateManager).LoadViewState(aState(iterState))


            Next iterState
        End If
    End Sub

    ''' <summary>
    ''' Builds one slot per item in list order, so LoadViewState can restore them by index. With
    ''' Count 0 the array is declared with upper bound -1 and is empty. Every item must implement
    ''' IStateManager or the cast fails.
    ''' </summary>
    Function SaveViewState() As Object Implements IStateManager.SaveViewState
        Dim aState(Count - 1) As Object
        Dim iterState As Integer

        For iterState = 0 To Count - 1

            aState(iterState) = CType(List.Item(iterState), IStateManager).SaveViewState()


        Next iterState

        Return aState
    End Function

    ''' <summary>
    ''' Turns on tracking for the collection and then for each item, so later changes to an item are
    ''' recorded in its own state.
    ''' </summary>
    Sub TrackViewState() Implements IStateManager.TrackViewState
        _isTrackingViewState = True

        Dim iterState As Short

        ' The Short counter means CType throws an overflow if Count exceeds 32768. With Count 0
        ' the bound is -1 and the loop does not run.
        For iterState = 0 To CType(Count - 1, Short)

            CType(List.Item(iterState), IStateManager).TrackViewState()


        Next iterState
    End Sub

End Class

''' <summary>
''' Holds the switchboard's groups. It follows the same string-or-position lookup and positional
''' view-state scheme as SwitchboardItems.
''' </summary>
Public Class SwitchboardGroups
    Inherits CollectionBase
    Implements IStateManager, INamingContainer

    ''' <summary>
    ''' Set by the constructor that takes a Switchboard and exposed through Control. The
    ''' parameterless constructor leaves it Nothing.
    ''' </summary>
    Private Owner As Switchboard
    Private _isTrackingViewState As Boolean

    Public ReadOnly Property Control() As Switchboard
        Get
            Return Owner
        End Get
    End Property

    Public Sub New(ByVal o As Switchboard)
        Owner = Nothing
        Owner = o
    End Sub
    Public Sub New()
        Owner = Nothing
    End Sub
    ''' <summary>
    ''' A String index matches a group ID ignoring case and returns Nothing when none matches.
    ''' RaisePostBackEvent relies on this lookup to turn the posted group ID back into a group.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal Index As Object) As SwitchboardGroup
        Get
            If TypeOf Index Is String Then
                Dim ID As String = CType(Index, String)
                Dim swGroup As SwitchboardGroup
                For Each swGroup In Me
                    If (swGroup.ID.ToLower = ID.ToLower) Then
                        Return swGroup
                    End If
                Next
                Return Nothing
            Else
                Return CType(List.Item(CInt(Index)), SwitchboardGroup)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Sets the group's Owner to this collection before storing it, so a group can reach its
    ''' collection.
    ''' </summary>
    Public Overloads Sub Add(ByVal swItem As SwitchboardGroup)
        swItem.Owner = Me
        List.Add(swItem)
    End Sub


    ReadOnly Property IsTrackingViewState() As Boolean Implements IStateManager.IsTrackingViewState
        Get
            Return _isTrackingViewState
        End Get
    End Property


    ''' <summary>
    ''' Restores group states by position. The groups must be re-added in the same order before this
    ''' is called.
    ''' </summary>
    Sub LoadViewState(ByVal state As Object) Implements IStateManager.LoadViewState
        If Not state Is Nothing Then

            Dim aState As Object() = Nothing
            Dim iterState As Integer
            aState = CType(state, Object())

            For iterState = 0 To aState.Length - 1

                CType(List.Item(iterState), IStateManager).LoadViewState(aState(iterState))


            Next iterState
        End If
    End Sub

    ''' <summary>
    ''' Saves one entry per group in list order. Each group must implement IStateManager for the
    ''' cast to succeed.
    ''' </summary>
    Function SaveViewState() As Object Implements IStateManager.SaveViewState
        Dim aState(Count - 1) As Object
        Dim iterState As Integer

        For iterState = 0 To Count - 1

            aState(iterState) = CType(List.Item(iterState), IStateManager).SaveViewState()


        Next iterState

        Return aState
    End Function

    Sub TrackViewState() Implements IStateManager.TrackViewState
        _isTrackingViewState = True

        Dim iterState As Short

        ' Casting Count - 1 to Short throws for more than 32768 groups. For an empty collection
        ' the loop does not run.
        For iterState = 0 To CType(Count - 1, Short)

            CType(List.Item(iterState), IStateManager).TrackViewState()


        Next iterState
    End Sub

End Class
<ToolboxData("<{0}:Switchboard runat=server></{0}:Switchboard>")> _
<Designer(GetType(System.Web.UI.Design.ControlDesigner))> _
Public Class Switchboard
    Inherits WebControl
    Implements IPostBackEventHandler, INamingContainer


    ''' <summary>
    ''' Raised from RaisePostBackEvent when an item without a TargetUrl is clicked. The sender is
    ''' the SwitchboardItem found from the posted group and item IDs.
    ''' </summary>
    Public Event ItemClicked As EventHandler


    ''' <summary>
    ''' Created with the control, so Groups is never Nothing. It is the object that LoadViewState,
    ''' SaveViewState and TrackViewState pass group state to.
    ''' </summary>
    Private mGroups As New SwitchboardGroups(Me)
    ''' <summary>
    ''' Shared by all instances. LinkGroup reads the default item and icon-item HTML templates from
    ''' the assembly's resources through it, by resource name.
    ''' </summary>
    Private Shared mStringResMgr As ResourceManager = New ResourceManager("VelreLor.app", GetType(Switchboard).Module.Assembly)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Folder prefixed to item image names in LinkItem. It is kept in ViewState and reads as an
    ''' empty string when never set.
    ''' </summary>
    Property ImageFolder() As String
        Get


            Dim temp As Object = ViewState("ImageFolder")
            If temp Is Nothing Then
                Return String.Empty
            End If
            Return CType(temp, String)

        End Get
        Set(ByVal Value As String)

            ViewState("ImageFolder") = Value

        End Set
    End Property

    ''' <summary>
    ''' Because of InnerProperty persistence, groups can be declared as inner markup of the control.
    ''' The property is read-only, so callers fill the existing collection instead of replacing it.
    ''' </summary>
    <PersistenceMode(PersistenceMode.InnerProperty), _
    Category("Data"), DefaultValue("")> _
    Public ReadOnly Property Groups() As SwitchboardGroups
        Get
            Return mGroups
        End Get
    End Property


    ''' <summary>
    ''' Expects the two-slot array written by SaveViewState: base state in slot 0, group state in
    ''' slot 1. Any other length throws. When savedState is Nothing, the base still gets a Nothing
    ''' load and the groups are left alone.
    ''' </summary>
    Protected Overrides Sub LoadViewState(ByVal savedState As Object)
        Dim myState As Object() = Nothing
        Dim baseState As Object = Nothing
        If Not (savedState Is Nothing) Then
            myState = CType(savedState, Object())
            If myState.Length <> 2 Then
                Throw New ArgumentException("Invalid view state")
            End If
            baseState = myState(0)
        End If
        MyBase.LoadViewState(baseState)
        If myState Is Nothing Then Return
        If Not (myState(1) Is Nothing) Then
            CType(mGroups, IStateManager).LoadViewState(myState(1))
        End If
    End Sub 'LoadViewState


    ''' <summary>
    ''' Starts tracking on the base ViewState first and then on the groups, so group changes made
    ''' after initialization are saved.
    ''' </summary>
    Protected Overrides Sub TrackViewState()
        MyBase.TrackViewState()
        If Not (mGroups Is Nothing) Then
            CType(mGroups, IStateManager).TrackViewState()
        End If
    End Sub

    ''' <summary>
    ''' Packs base state and group state into a two-element array. The loop returns the array as
    ''' soon as either slot is non-null, and returns Nothing when both are empty, so no state is
    ''' stored.
    ''' </summary>
    Protected Overrides Function SaveViewState() As Object
        Dim objState(1) As Object
        objState(0) = MyBase.SaveViewState()
        If Not (mGroups Is Nothing) Then
            objState(1) = CType(mGroups, IStateManager).SaveViewState()
        Else
            objState(1) = Nothing
        End If
        Dim iState As Integer

        iState = 0
        While iState < 2
            If (Not objState(iState) Is Nothing) Then
                Return objState
            End If
            ' Advances iState to the next slot. Only the increment's side effect is used; the
            ' Math.Min result is discarded.
            Math.Min(System.Threading.Interlocked.Increment(iState), iState - 1)
        End While

        Return Nothing
    End Function

    'Summary: whether to enable the client script based functionality
    <Description("Whether to enable the client script based functionality ."), _
    DefaultValue(True), Category("Behavior")> _
    Public Property EnableClientScript() As Boolean
        Get
            ' Defaults to True when the value was never stored in ViewState.
            Dim result As Object = ViewState("EnableClientScript")
            If result Is Nothing Then
                Return True
            End If
            Return CType(result, Boolean)
        End Get
        Set(ByVal value As Boolean)
            ViewState("EnableClientScript") = value
        End Set
    End Property

    Private _renderClientScript As Boolean
    Private _renderPopupScript As Boolean


    ''' <summary>
    ''' Sets both flags to False and then enables them only when a page, a request and
    ''' EnableClientScript are all present. Script support needs ECMAScript 1.2 or higher and an MS
    ''' DOM major version of 4 or more.
    ''' </summary>
    Private Sub DetermineClientScriptLevel()
        _renderClientScript = False
        _renderPopupScript = False
        If Not Page Is Nothing AndAlso _
               Not Page.Request Is Nothing AndAlso _
               EnableClientScript Then
            Dim browser As HttpBrowserCapabilities = Page.Request.Browser
            Dim supportsScript, supportsDHTML, supportsPopup As Boolean
            supportsScript = (browser.EcmaScriptVersion.CompareTo(New Version(1, 2)) >= 0)
            supportsDHTML = (browser.MSDomVersion.Major >= 4)
            ' MinorVersion is fractional. A browser reporting 5.5 has major 5 and minor 0.5, so it
            ' qualifies. A browser reporting 5.0 does not.
            supportsPopup = (browser.MajorVersion > 5 OrElse (browser.MajorVersion = 5 AndAlso browser.MinorVersion >= 0.5))
            _renderClientScript = (supportsScript AndAlso supportsDHTML)
            _renderPopupScript = (_renderClientScript AndAlso supportsPopup)
        End If
    End Sub

    ''' <summary>
    ''' Shared across all instances. Once computed, the prefix is reused for every request in the
    ''' application domain, including an empty prefix found while no Context was available.
    ''' </summary>
    Private Shared ClientFilesUrlPrefix As String
    Private Function GetClientFileUrl(ByVal fileName As String) As String
        If ClientFilesUrlPrefix Is Nothing Then

            Dim prefix As String = Nothing
            If Not Context Is Nothing Then
                Dim sec As IDictionary = _
                            CType(Context.GetConfig("system.web/webControls"), IDictionary)
                If Not sec Is Nothing Then
                    prefix = CStr(sec("clientScriptsLocation"))
                End If
            End If
            If prefix Is Nothing Then
                prefix = String.Empty
            ElseIf prefix.IndexOf("{0}") >= 0 Then
                Dim asmName As AssemblyName = Me.GetType().Assembly.GetName()
                Dim assemblyVersion As String = asmName.Name.Replace("."c, "_"c).ToLower
                Dim assemblyNameVersion As String = asmName.Version.ToString().Replace("."c, "_"c)
                prefix = String.Format(prefix, assemblyVersion, assemblyNameVersion)
            End If
            ClientFilesUrlPrefix = prefix
        End If
        Return ClientFilesUrlPrefix & fileName
    End Function

    'Summary: returns element including script link of specified type
    Private Function GetClientScriptInclude(ByVal scriptFile As String) As String
        Return "<LINK REL='stylesheet' TYPE='text/css' HREF='" & GetClientFileUrl("CXSwitchboard.css") & "'></LINK>"
    End Function

#Region "Rendering"
    ''' <summary>
    ''' Writes a stylesheet link built from the Root application setting, then builds and renders a
    ''' 150-pixel outer table. Its behavior style points at the .htc file from GetClientFileUrl, and
    ''' its ID is PartTable followed by the control ID.
    ''' </summary>
    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim tblBAR As New Table()


        writer.Write("<LINK REL='stylesheet' TYPE='text/css' HREF='" & VelreLor.Configuration.ConfigurationSettings.AppSettings("Root") & "/CXSwitchboard.css'></LINK>")

        tblBAR.CellPadding = 0
        tblBAR.CellSpacing = 0
        tblBAR.Width = Unit.Pixel(150)

        tblBAR.Style.Add("MARGIN-LEFT", "10px")
        tblBAR.Style.Add("MARGIN-RIGHT", "10px")

        tblBAR.Style.Add("behavior", "url(" & GetClientFileUrl("CXSwitchboard.htc") & ")")
        tblBAR.CssClass = "clsPartContainer"



        tblBAR.ID = "PartTable" & ID

        Dim tr As New TableRow()
        Dim tc As TableCell

        tc = New TableCell()
        tc.VerticalAlign = VerticalAlign.Top
        ' LinksPart adds one table per visible group into this cell.
        LinksPart(tc)

        Dim lit As New Literal
        ' Appends an empty div with id oLayout and class storeUserData after the groups.
        lit.Text = "<div class='storeUserData' id='oLayout'></div>"
        tc.Controls.Add(lit)


        tr.Cells.Add(tc)
        tblBAR.Rows.Add(tr)

        ' A second row at 100 percent height holds a one-pixel image that stretches the table to
        ' fill the space below the groups.
        tr = New TableRow()
        tc = New TableCell()
        tc.Height = Unit.Percentage(100)
        tc.Text = "<img src='" & GetClientFileUrl("/ID_1x1.gif") & "' height='100%'>"
        tr.Cells.Add(tc)
        tblBAR.Rows.Add(tr)

        tblBAR.RenderControl(writer)
    End Sub

    ''' <summary>
    ''' Fills the placeholders %Name, %URL, %ItemImage and %Title in the HTML snippet. It then adds
    ''' the item row and a 4-pixel spacer row to tbl.
    ''' </summary>
    Private Sub LinkItem(ByRef tbl As Table, ByVal sLinkSnippet As String, ByVal InfoLink As SwitchboardItem)
        Dim sItemText As String
        Dim sItemImage As String = String.Empty

        Dim tr As New TableRow
        Dim tc As New TableCell

        tc.VerticalAlign = VerticalAlign.Top
        tc.Width = Unit.Pixel(150)

        Dim sItemHTML As String = sLinkSnippet.Replace("%Name", InfoLink.Text)

        ' Without a TargetUrl, the post-back argument is the group ID and the item ID joined by a
        ' tab. For example, group nav and item home give nav, then a tab, then home.
        ' RaisePostBackEvent splits this back into two parts to raise ItemClicked.
        If InfoLink.TargetUrl = String.Empty Then
            'classic HTML event model 
            Dim sPostBackArguments As String
            sPostBackArguments = InfoLink.Owner.Owner.ID & vbTab & InfoLink.ID
            sItemHTML = sItemHTML.Replace("%URL", "javascript:" & Page.GetPostBackEventReference(Me, sPostBackArguments))
        Else
            ' With a TargetUrl, the URL itself is posted back. RaisePostBackEvent redirects to it
            ' only if some item has exactly that TargetUrl.
            sItemHTML = sItemHTML.Replace("%URL", "javascript:" & Page.GetPostBackEventReference(Me, InfoLink.TargetUrl))
        End If

        If InfoLink.Image <> "" Then
            ' The path is ImageFolder, a slash, then the image name. With ImageFolder empty, an
            ' image home.gif becomes /home.gif.
            sItemImage = "<img border=""0"" align=""absmiddle"" hspace=""6"" src=""" & ImageFolder & "/" & InfoLink.Image & """ />"
        End If

        sItemHTML = sItemHTML.Replace("%ItemImage", sItemImage)

        Try
            sItemText = InfoLink.Text
        Catch
            sItemText = ""
        End Try

        sItemHTML = sItemHTML.Replace("%Title", InfoLink.Text)

        tc.Text = sItemHTML

        tr.Cells.Add(tc)
        tbl.Rows.Add(tr)

        tr = New TableRow
        tc = New TableCell
        tc.Height = Unit.Pixel(4)

        tr.Cells.Add(tc)
        tbl.Rows.Add(tr)
    End Sub

    ''' <summary>
    ''' Builds the group's inner content table and returns it wrapped in a bordered three-column
    ''' table.
    ''' </summary>
    Private Function LinkGroup(ByVal Group As SwitchboardGroup) As Table
        Dim tbl As New Table,
            newtable As Table,
            newCell As TableCell,
            newRow As TableRow,
            InfoLink As SwitchboardItem,
            Itemhtml,
            ItemIconHtml As String

        tbl.CellPadding = 0
        tbl.CellSpacing = 0
        tbl.Width = Unit.Pixel(150)

        Dim tr As New TableRow
        Dim tc As New TableCell

        ' A 10-pixel spacer row is always the first row of the content table.
        tc.Height = Unit.Pixel(10)
        tr.Cells.Add(tc)

        tbl.Rows.Add(tr)

        ' Without an ItemTemplate, each visible item is drawn from a resource template. The icon
        ' template is used when the item has an Image, and hidden items are skipped.
        If Group.ItemTemplate Is Nothing Then

            Itemhtml = CStr(mStringResMgr.GetObject("SWItemTemplate"))
            ItemIconHtml = CStr(mStringResMgr.GetObject("SWIconItemTemplate"))

            For Each InfoLink In Group.Items
                If InfoLink.Visible Then
                    LinkItem(tbl, CStr(IIf(InfoLink.Image = String.Empty, Itemhtml, ItemIconHtml)), InfoLink)
                End If
            Next
        Else
            tr = New TableRow()
            tc = New TableCell()
            tc.VerticalAlign = VerticalAlign.Top
            ' The template is instantiated into a panel that is itself a naming container, so
            ' template controls get IDs scoped to that panel.
            Dim mpanel As SWPanel
            mpanel = New SWPanel()
            Group.ItemTemplate.InstantiateIn(mpanel)
            tc.Controls.Add(mpanel)


            tr.Cells.Add(tc)
            tbl.Rows.Add(tr)

            tr = New TableRow()
            tc = New TableCell()
            ' Spans two columns although this table's other rows hold a single cell.
            tc.ColumnSpan = 2
            tc.Height = Unit.Pixel(4)

            tr.Cells.Add(tc)
            tbl.Rows.Add(tr)
        End If
        ' Border
        newtable = New Table
        ' The outer table frames the content. Row 1 holds a 1-pixel side cell, the content cell
        ' and another 1-pixel side cell. Row 2 is a 1-pixel line spanning all three columns, and
        ' row 3 is a bottom cell styled clsPartBottom.
        newtable.CellPadding = 0
        newtable.CellSpacing = 0

        newtable.BackColor = Color.FromName("#6699cc")

        newtable.Width = Unit.Pixel(150)

        newRow = New TableRow
        ' - 1st Cell
        newCell = New TableCell
        newCell.Width = Unit.Pixel(1)
        newCell.BackColor = Color.FromName("#6699cc")

        newCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        newCell.VerticalAlign = VerticalAlign.Top

        newRow.Cells.Add(newCell)

        ' - 2nd Cell
        newCell = New TableCell
        newCell.BackColor = Color.FromName("#f1f1f1")
        newCell.Controls.Add(tbl)
        newCell.VerticalAlign = VerticalAlign.Top

        newRow.Cells.Add(newCell)

        ' - 3rd Cell
        newCell = New TableCell
        newCell.Width = Unit.Pixel(1)
        newCell.BackColor = Color.FromName("#6699cc")

        newCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        newCell.VerticalAlign = VerticalAlign.Top

        newRow.Cells.Add(newCell)

        newtable.Rows.Add(newRow)

        'Row 2
        newRow = New TableRow
        ' - 1st Cell
        newCell = New TableCell
        newCell.Height = Unit.Pixel(1)
        newCell.BackColor = Color.FromName("#6699cc")
        newCell.ColumnSpan = 3

        newCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        newCell.VerticalAlign = VerticalAlign.Top

        newRow.Cells.Add(newCell)
        newtable.Rows.Add(newRow)

        'Row 3
        newRow = New TableRow
        ' - 1st Cell
        newCell = New TableCell
        newCell.CssClass = "clsPartBottom"
        newCell.ColumnSpan = 3

        newCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        newCell.VerticalAlign = VerticalAlign.Top

        newRow.Cells.Add(newCell)
        newtable.Rows.Add(newRow)

        Return newtable
    End Function

    ''' <summary>
    ''' For each visible group, adds a table to tblCell. The table has a header row with a grip
    ''' image, the bold group text and a minimize image, and a second row holding LinkGroup's output
    ''' across all three columns.
    ''' </summary>
    Private Sub LinksPart(ByRef tblCell As TableCell)
        Dim GroupHtml As String
        GroupHtml = CStr(mStringResMgr.GetObject("SWTemplate"))

        For Each NewGroup As SwitchboardGroup In Groups
            If NewGroup.Visible Then
                Dim tbl As New Table
                tbl.CellPadding = 0
                tbl.CellSpacing = 0
                tbl.CssClass = "clsPart"
                ' The group table takes the group ID as its server ID.
                tbl.ID = NewGroup.ID
                tbl.Style.Add("border-collapse", "separate")

                Dim tr As New TableRow
                Dim tc As TableCell

                tc = New TableCell
                tc.CssClass = "clsPartHead"
                tc.VerticalAlign = VerticalAlign.Top
                tc.HorizontalAlign = HorizontalAlign.Left
                tc.Attributes.Add("Height", "19")
                tc.Attributes.Add("Width", "15")
                tc.Text = "<img class=""clsPartHead"" src=""" & GetClientFileUrl("/ID_gripblue.gif") & """ height=""19"" width=""15"">"
                tr.Cells.Add(tc)

                tc = New TableCell
                tc.CssClass = "clsPartHead"
                tc.VerticalAlign = VerticalAlign.Middle
                tc.HorizontalAlign = HorizontalAlign.Left
                tc.Text = "<b class=""clsPartHead"">" & NewGroup.Text & "</b>"
                tc.Width = Unit.Pixel(150)
                tr.Cells.Add(tc)


                tc = New TableCell()
                tc.CssClass = "clsPartRight"
                tc.VerticalAlign = VerticalAlign.Top
                tc.HorizontalAlign = HorizontalAlign.Right
                tc.Attributes.Add("Height", "19")
                tc.Attributes.Add("Width", "25")
                tc.Text = "<img class=""clsMinimize"" src=""" & GetClientFileUrl("ID_downlevel.gif") & """ height=""19"" width=""25"">"
                tr.Cells.Add(tc)

                tbl.Rows.Add(tr)

                tr = New TableRow
                tc = New TableCell

                tc.ColumnSpan = 3
                tc.Controls.Add(LinkGroup(NewGroup))
                tr.Cells.Add(tc)
                tbl.Rows.Add(tr)
                tblCell.Controls.Add(tbl)
            End If
        Next

    End Sub
#End Region

#Region "Interfaces"
    ''' <summary>
    ''' A two-part argument is read as group ID and item ID. Both IDs are looked up ignoring case,
    ''' and the group must exist for the item lookup to run. If the item ID is not found, the
    ''' handler's sender is Nothing. Any other argument is redirected to only when it matches a
    ''' configured TargetUrl.
    ''' </summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) _
           Implements IPostBackEventHandler.RaisePostBackEvent

        Dim param() As String

        param = Split(eventArgument, vbTab)

        If param.Length = 2 Then
            'classic HTML event model 
            RaiseEvent ItemClicked(Groups.Item(param(0)).Items.Item(param(1)), EventArgs.Empty)
        ElseIf IsItemTargetUrl(eventArgument) Then
            Page.Response.Redirect(eventArgument)
        End If

    End Sub

    ''' <summary>
    ''' Empty or Nothing URLs never match. Otherwise every item in every group is checked, visible
    ''' or not, and the comparison is exact and case-sensitive.
    ''' </summary>
    Private Function IsItemTargetUrl(ByVal url As String) As Boolean
        If url Is Nothing OrElse url = String.Empty Then Return False
        For Each grp As SwitchboardGroup In Groups
            For Each itm As SwitchboardItem In grp.Items
                If itm.TargetUrl = url Then Return True
            Next
        Next
        Return False
    End Function
#End Region

End Class
''' <summary>
''' A Panel that is also a naming container and is hidden from the toolbox. LinkGroup uses it to
''' host group item templates.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class SWPanel
    Inherits System.Web.UI.WebControls.Panel
    Implements INamingContainer

End Class
#Region "CXToolbar"

#Region "CXToolbarEventArgs"
''' <summary>
''' Carries the ID of the toolbar button involved in an event.
''' </summary>
<Serializable()> _
Public Class CXToolbarEventArgs
    Inherits System.EventArgs

    Public ButtonID As String

    Public Sub New(ByVal id As String)
        ButtonID = id
    End Sub

End Class
#End Region
#Region "CXToolbarButtons"


''' <summary>
''' Holds toolbar buttons. It uses the same string-or-position lookup and positional view-state
''' scheme as the switchboard collections, and ParseChildren(True) lets the buttons be declared as
''' child markup.
''' </summary>
<System.Web.UI.ParseChildren(True)> _
Public Class CXToolbarButtons
    Inherits CollectionBase
    Implements IStateManager
    ''' <summary>
    ''' Friend, so other types in the assembly can set the owning toolbar directly. The
    ''' parameterless constructor leaves it Nothing.
    ''' </summary>
    Friend Owner As CXToolbar
    Private _isTrackingViewState As Boolean

    Public ReadOnly Property Control() As CXToolbar
        Get
            Return Owner
        End Get
    End Property

    Public Sub New(ByVal o As CXToolbar)
        Owner = Nothing
        Owner = o
    End Sub

    Public Sub New()
        Owner = Nothing
    End Sub

    ''' <summary>
    ''' A String index matches button IDs ignoring case and returns Nothing when none matches. Any
    ''' other index is converted with CInt and used as a position.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal Index As Object) As CXToolbarButton
        Get
            If TypeOf Index Is String Then
                Dim ID As String = CType(Index, String)
                Dim tbButton As CXToolbarButton
                For Each tbButton In Me
                    If (tbButton.ID.ToLower = ID.ToLower) Then
                        Return tbButton
                    End If
                Next
                Return Nothing
            Else
                Return CType(List.Item(CInt(Index)), CXToolbarButton)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Sets the button's Owner to this collection before adding it.
    ''' </summary>
    Public Overloads Sub Add(ByVal swItem As CXToolbarButton)
        swItem.Owner = Me
        List.Add(swItem)
    End Sub


    ReadOnly Property IsTrackingViewState() As Boolean Implements IStateManager.IsTrackingViewState
        Get
            Return _isTrackingViewState
        End Get
    End Property


    ''' <summary>
    ''' Restores button state by position, so buttons must be re-added in their saved order before
    ''' this runs.
    ''' </summary>
    Sub LoadViewState(ByVal state As Object) Implements IStateManager.LoadViewState
        If Not state Is Nothing Then

            Dim aState As Object() = Nothing
            Dim iterState As Integer
            aState = CType(state, Object())

            For iterState = 0 To aState.Length - 1

                CType(List.Item(iterState), IStateManager).LoadViewState(aState(iterState))


            Next iterState
        End If
    End Sub

    ''' <summary>
    ''' Saves one entry per button in list order, giving an empty array when there are no buttons.
    ''' </summary>
    Function SaveViewState() As Object Implements IStateManager.SaveViewState
        Dim aState(Count - 1) As Object
        Dim iterState As Integer

        For iterState = 0 To Count - 1

            aState(iterState) = CType(List.Item(iterState), IStateManager).SaveViewState()


        Next iterState

        Return aState
    End Function

    Sub TrackViewState() Implements IStateManager.TrackViewState
        _isTrackingViewState = True

        Dim iterState As Short

        ' Casting Count - 1 to Short throws when there are more than 32768 buttons.
        For iterState = 0 To CType(Count - 1, Short)

            CType(List.Item(iterState), IStateManager).TrackViewState()


        Next iterState
    End Sub
End Class
#End Region
#End Region
