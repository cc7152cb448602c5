Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Configuration
Imports System.Resources
Imports System.Runtime.Serialization
Imports System.Web
Imports System.Web.UI.Design
Imports System.Web.UI
Imports System.Web.UI.WebControls


''' <summary>
''' One link in a switchboard group: LinkItem fills its template placeholders from Text and
''' Image, and TargetUrl serves both as the postback argument written into the link and as the
''' value RaisePostBackEvent compares before it redirects.
''' </summary>
<Serializable()> _
Public Class SwitchboardItem
    Implements System.Runtime.Serialization.ISerializable

    Friend Owner As SwitchboardItems = Nothing

    ''' <summary>
    ''' Every item that is not given an ID shares the default "Item". Rendering never reads ID,
    ''' so shared IDs do not affect the links.
    ''' </summary>
    Private mID As String = "Item"
    Private mText As String = String.Empty
    Private mImage As String = String.Empty
    Private mTargetUrl As String = String.Empty
    Private mTag As String = String.Empty
    Private mVisible As Boolean = True

    ''' <summary>
    ''' Deserialization constructor: each stored entry is matched by name to a property through
    ''' Util.GetProperty and assigned by reflection. Properties with no entry keep their field
    ''' initializers.
    ''' </summary>
    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Dim item As System.Runtime.Serialization.SerializationEntry

        Dim iter As System.Runtime.Serialization.SerializationInfoEnumerator
        iter = info.GetEnumerator
        While (iter.MoveNext)
            item = iter.Current
            Util.GetProperty(Me, item.Name).SetValue(Me, item.Value, Nothing)
        End While
    End Sub

    ''' <summary>
    ''' A Nothing argument leaves that field at String.Empty, so later comparisons such as Image
    ''' &lt;&gt; "" in LinkItem need no null check.
    ''' </summary>
    Public Sub New(ByVal sText As String, ByVal sImage As String, ByVal sTargetUrl As String)
        If (Not (sText) Is Nothing) Then
            Me.Text = sText
        End If
        If (Not (sImage) Is Nothing) Then
            Me.Image = sImage
        End If
        If (Not (sTargetUrl) Is Nothing) Then
            Me.TargetUrl = sTargetUrl
        End If
    End Sub

    Public Sub New()
    End Sub

    Public Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal Value As Boolean)
            mVisible = Value
        End Set
    End Property

    Public Property Tag() As String
        Get
            Return mTag
        End Get
        Set(ByVal Value As String)
            mTag = Value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return mID
        End Get
        Set(ByVal Value As String)
            mID = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
        End Set
    End Property

    Public Property Image() As String
        Get
            Return mImage
        End Get
        Set(ByVal Value As String)
            mImage = Value
        End Set
    End Property

    Public Property TargetUrl() As String
        Get
            Return mTargetUrl
        End Get
        Set(ByVal Value As String)
            mTargetUrl = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes ID, Text, Image and TargetUrl, each only when Util.ShouldSerialize allows it.
    ''' Visible and Tag are not written, so a deserialized item comes back visible with an empty
    ''' Tag.
    ''' </summary>
    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Sets the assembly name that the formatter records for this type, so the name stays
        ' the same whatever assembly the class is built into.
        info.AssemblyName = "VelreLor.ASPNet.WebControls.Switchboard"

        Dim pi As System.Reflection.PropertyInfo
        For Each sKey As String In New String() {"ID", "Text", "Image", "TargetUrl"}
            pi = Util.GetProperty(Me, sKey)
            If Util.ShouldSerialize(Me, sKey) Then
                info.AddValue(sKey, pi.GetValue(Me, Nothing), pi.PropertyType)
            End If
        Next
    End Sub
End Class

''' <summary>
''' Typed list of the groups shown by one Switchboard; Add links each group back to this list
''' through its Owner field.
''' </summary>
<Serializable()> _
Public Class SwitchboardGroups
    Inherits CollectionBase
    Implements ISerializable, INamingContainer

    ''' <summary>
    ''' Set only by the constructor that takes a Switchboard. After the parameterless or the
    ''' deserialization constructor it stays Nothing, and Control then returns Nothing.
    ''' </summary>
    Private Owner As Switchboard = Nothing

    Public ReadOnly Property Control() As Switchboard
        Get
            Return Owner
        End Get
    End Property

    Public Sub New(ByVal o As Switchboard)
        Owner = o
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the entries that GetObjectData wrote. Entries whose recorded type
    ''' is not SwitchboardGroup are skipped, and each group goes through Add so that its Owner
    ''' is set again.
    ''' </summary>
    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Dim item As System.Runtime.Serialization.SerializationEntry

        Dim iter As System.Runtime.Serialization.SerializationInfoEnumerator
        iter = info.GetEnumerator
        While (iter.MoveNext)
            item = iter.Current
            If item.ObjectType Is GetType(SwitchboardGroup) Then
                Me.Add(CType(item.Value, SwitchboardGroup))
            End If
        End While
    End Sub

    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ISerializable.GetObjectData
        info.AssemblyName = "VelreLor.ASPNet.WebControls.Switchboard"

        For i As Integer = 0 To (Me.Count - 1)
            ' Entries are named by position ("0", "1", ...) only so that each name is unique.
            ' The constructor above uses the entry type, not the name.
            info.AddValue(i.ToString, Me.Item(i))
        Next
    End Sub


    Default Public ReadOnly Property Item(ByVal Index As Integer) As SwitchboardGroup
        Get
            Return CType(List.Item(Index), SwitchboardGroup)
        End Get
    End Property

    ''' <summary>
    ''' Sets Owner before storing the group. Adding the same group twice gives two list entries
    ''' that point to one object, so the group renders twice.
    ''' </summary>
    Public Sub Add(ByVal swItem As SwitchboardGroup)
        swItem.Owner = Me
        List.Add(swItem)
    End Sub
End Class

''' <summary>
''' One collapsible block of the switchboard. It renders either its ItemTemplate or, when no
''' template is set, its visible Items through the resource templates.
''' </summary>
<Serializable()> _
Public Class SwitchboardGroup
    Implements ISerializable, INamingContainer

    Friend Owner As SwitchboardGroups = Nothing

    ''' <summary>
    ''' LinksPart uses this value as the block table's ID, so every group left at the default
    ''' "Group" renders with the same element ID.
    ''' </summary>
    Private mID As String = "Group"
    Private mText As String
    Private mTag As String
    Private mVisible As Boolean = True
    Private mItems As SwitchboardItems
    Private mTemplate As ITemplate

    ''' <summary>
    ''' When set, LinkGroup instantiates this template inside an SWPanel and ignores Items for
    ''' layout. IsItemTargetUrl still searches Items when a link is clicked.
    ''' </summary>
    <TemplateContainer(GetType(SWPanel)), _
    PersistenceMode(PersistenceMode.InnerProperty), _
    DefaultValue(""), _
    Category("Data")> _
   Public Property ItemTemplate() As ITemplate
        Get
            Return mTemplate
        End Get
        Set(ByVal value As ITemplate)
            mTemplate = value
        End Set
    End Property

    <DefaultValue(""), _
     Category("Data"), PersistenceMode(PersistenceMode.InnerProperty)> _
    Public ReadOnly Property Items() As SwitchboardItems
        Get
            Return mItems
        End Get
    End Property

    ''' <summary>
    ''' Both public constructors create Items with this group as its owner, so Items is never
    ''' Nothing on a group built in code.
    ''' </summary>
    Public Sub New(ByVal sText As String)
        Me.Text = sText
        mItems = New SwitchboardItems(Me)
    End Sub

    Public Sub New()
        mItems = New SwitchboardItems(Me)
    End Sub

    ''' <summary>
    ''' Restores each stored entry by name through reflection, like SwitchboardItem, except
    ''' Items, which is assigned to its field. Entries missing from the stored data keep their
    ''' initializers, and Items starts as an empty list.
    ''' </summary>
    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Dim item As System.Runtime.Serialization.SerializationEntry

        mItems = New SwitchboardItems(Me)
        Dim iter As System.Runtime.Serialization.SerializationInfoEnumerator
        iter = info.GetEnumerator
        While (iter.MoveNext)
            item = iter.Current
            If item.Name = "Items" Then
                If Not item.Value Is Nothing Then mItems = CType(item.Value, SwitchboardItems)
            Else
                Util.GetProperty(Me, item.Name).SetValue(Me, item.Value, Nothing)
            End If
        End While
    End Sub

    Public Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal Value As Boolean)
            mVisible = Value
        End Set
    End Property

    Public Property Tag() As String
        Get
            Return mTag
        End Get
        Set(ByVal Value As String)
            mTag = Value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return mID
        End Get
        Set(ByVal Value As String)
            mID = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
        End Set
    End Property

    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ISerializable.GetObjectData
        info.AssemblyName = "VelreLor.ASPNet.WebControls.Switchboard"

        Dim pi As System.Reflection.PropertyInfo
        ' Only ID, Text and Items are offered for storage. Visible, Tag and ItemTemplate are
        ' not written, so they return to their defaults.
        For Each sKey As String In New String() {"ID", "Text", "Items"}
            pi = Util.GetProperty(Me, sKey)
            If Util.ShouldSerialize(Me, sKey) Then
                info.AddValue(sKey, pi.GetValue(Me, Nothing), pi.PropertyType)
            End If
        Next
    End Sub
End Class


'-----------------------------------------------------------------------------
' Switchboard
'-----------------------------------------------------------------------------
<ToolboxData("<{0}:Switchboard runat=server></{0}:Switchboard>"), _
Designer(GetType(ControlDesigner))> _
Public Class Switchboard
    Inherits WebControl
    Implements IPostBackEventHandler, INamingContainer

    ''' <summary>
    ''' Prefix for the grip, minimize and spacer images. Render adds the "/" itself, so the
    ''' value should have no trailing slash.
    ''' </summary>
    Private mstrImageFolder As String
    ''' <summary>
    ''' Folder that holds CXSwitchboard.htc. The "/" separator is added in Render.
    ''' </summary>
    Private mstrScriptFolder As String
    Private mGroups As SwitchboardGroups
    ''' <summary>
    ''' Reads the SWTemplate, SWItemTemplate and SWIconItemTemplate strings from the
    ''' "VelreLor.app" resources embedded in this control's assembly.
    ''' </summary>
    Private mStringResMgr As New ResourceManager("VelreLor.app", GetType(Switchboard).Module.Assembly)
    Public Sub New()
        mGroups = New SwitchboardGroups(Me)
    End Sub

    Public Property ImageFolder() As String
        Get
            Return Me.mstrImageFolder
        End Get
        Set(ByVal Value As String)
            Me.mstrImageFolder = Value
        End Set
    End Property

    Public Property ScriptFolder() As String
        Get
            Return mstrScriptFolder
        End Get
        Set(ByVal Value As String)
            mstrScriptFolder = Value
        End Set
    End Property

    <DefaultValue(""), _
     PersistenceMode(PersistenceMode.InnerProperty), _
     Category("Data")> _
    Public ReadOnly Property Groups() As SwitchboardGroups
        Get
            Return mGroups
        End Get
    End Property

    ''' <summary>
    ''' Builds a two-row layout table on each render. The first row holds every visible group
    ''' from LinksPart, and the second is a spacer that stretches to the remaining height.
    ''' </summary>
    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        Dim tblParts As New Table
        Dim ltl As Literal

        ' The stylesheet path comes from the "Root" appSetting. If that key is missing, the
        ' concatenation gives "/CXSwitchboard.css" from the site root.
        writer.Write("<LINK REL='stylesheet' TYPE='text/css' HREF='" & System.Configuration.ConfigurationSettings.AppSettings("Root") & "/CXSwitchboard.css'></LINK>")

        tblParts.CellPadding = 0
        tblParts.CellSpacing = 0
        tblParts.Width = System.Web.UI.WebControls.Unit.Pixel(150)
        tblParts.Style.Add("MARGIN-LEFT", "10px")
        tblParts.Style.Add("MARGIN-RIGHT", "10px")
        ' Adds a CSS behavior that points to the .htc file under ScriptFolder, which is how
        ' the table gets its client-side script.
        tblParts.Style.Add("behavior", "url(" & ScriptFolder & "/CXSwitchboard.htc)")
        tblParts.CssClass = "clsPartContainer"

        ' Prefixing the control ID gives each Switchboard on a page its own table ID, as long
        ' as the control IDs differ.
        tblParts.ID = "PartTable" & Me.ID

        Dim rowTop As New TableRow
        Dim cellSpacer As New TableCell
        cellSpacer.VerticalAlign = VerticalAlign.Top

        'Add Links parts
        LinksPart(cellSpacer)

        ' This empty div, with class storeUserData and id oLayout, is added after the groups
        ' in the same cell.
        ltl = New Literal
        ltl.Text = "<div class='storeUserData' id='oLayout'></div>"
        cellSpacer.Controls.Add(ltl)

        rowTop.Cells.Add(cellSpacer)
        tblParts.Rows.Add(rowTop)

        'Add spacer
        rowTop = New TableRow
        cellSpacer = New TableCell
        cellSpacer.Height = Unit.Percentage(100)
        ' A 1x1 image with height 100% fills the row set to 100% height, so the groups stay
        ' packed at the top of the column.
        cellSpacer.Text = "<img src='" & Me.ImageFolder & "/" & "ID_1x1.gif' height='100%'>"
        rowTop.Cells.Add(cellSpacer)

        tblParts.Rows.Add(rowTop)


        ' The table is built and rendered here without being added to Controls, so its child
        ' controls exist only while this render runs.
        tblParts.RenderControl(writer)
    End Sub

    ''' <summary>
    ''' Turns one item into a table row by filling the placeholders in a resource template, and
    ''' then adds a 4px gap row after it.
    ''' </summary>
    Private Sub LinkItem(ByRef tbl As Table, ByVal sLinkSnippet As String, ByVal InfoLink As SwitchboardItem)
        Dim sLinkURL As String
        Dim rowLink As New TableRow
        Dim cellLink As TableCell
        Dim sLinkText As String
        cellLink = New TableCell
        cellLink.VerticalAlign = VerticalAlign.Top
        cellLink.Width = Unit.Pixel(150)

        ' Example: with the snippet "<a href='%URL'>%ItemImage%Name</a>", Text "Home" and an
        ' empty Image, the result is a link whose body is "Home" and whose href is the
        ' postback script.
        sLinkText = sLinkSnippet.Replace("%Name", InfoLink.Text)
        ' The href posts back to this control with TargetUrl as the event argument.
        ' RaisePostBackEvent then redirects only if that URL still belongs to an item.
        sLinkText = sLinkText.Replace("%URL", "javascript:" & Me.Page.GetPostBackEventReference(Me, InfoLink.TargetUrl))
        sLinkURL = String.Empty
        ' %ItemImage becomes an inline img tag only when Image is not empty. Otherwise it is
        ' replaced with an empty string.
        If InfoLink.Image <> "" Then sLinkURL = "<img border=""0"" align=""absmiddle"" hspace=""6"" src=""" & InfoLink.Image & """ />"
        sLinkText = sLinkText.Replace("%ItemImage", sLinkURL)


        Try
            sLinkURL = InfoLink.Text
        Catch
            sLinkURL = ""
        End Try
        ' %Title is filled with the same Text as %Name.
        sLinkText = sLinkText.Replace("%Title", InfoLink.Text)

        cellLink.Text = sLinkText
        rowLink.Cells.Add(cellLink)
        tbl.Rows.Add(rowLink)

        ' Each item adds two rows to the table: the link row and this 4px spacer.
        rowLink = New TableRow
        cellLink = New TableCell
        cellLink.Height = Unit.Pixel(4)
        rowLink.Cells.Add(cellLink)

        tbl.Rows.Add(rowLink)
    End Sub
    ''' <summary>
    ''' Returns one group's body: the item rows or the template in a light inner table, framed
    ''' by 1px coloured side cells and a bottom border row.
    ''' </summary>
    Private Function LinkGroup(ByVal Group As SwitchboardGroup) As Table
        Dim tblSubparts As Table
        Dim tblOuter As New Table
        tblOuter.CellPadding = 0
        tblOuter.CellSpacing = 0
        tblOuter.Width = Unit.Pixel(150)

        Dim oRow As New TableRow
        Dim oCell As New TableCell

        ' A 10px empty row separates the header from the first item.
        oCell.Height = Unit.Pixel(10)
        oRow.Cells.Add(oCell)
        tblOuter.Rows.Add(oRow)


        Dim strDefaultTemplate As String
        Dim strIconTemplate As String


        ' A group without a template uses the two resource templates. Items with an image take
        ' SWIconItemTemplate and the rest take SWItemTemplate, and hidden items are skipped.
        If Group.ItemTemplate Is Nothing Then
            strDefaultTemplate = CType(mStringResMgr.GetObject("SWItemTemplate"), String)
            strIconTemplate = CType(mStringResMgr.GetObject("SWIconItemTemplate"), String)

            For Each oItem As SwitchboardItem In Group.Items
                If oItem.Visible Then
                    LinkItem(tblOuter, CStr(IIf(oItem.Image = String.Empty, strDefaultTemplate, strIconTemplate)), oItem)
                End If
            Next
        Else
            oRow = New TableRow
            oCell = New TableCell
            oCell.VerticalAlign = VerticalAlign.Top


            ' The template is instantiated into an SWPanel, so the IDs of controls in the
            ' template are scoped under that naming container.
            Dim spItem As New SWPanel
            Group.ItemTemplate.InstantiateIn(spItem)

            oCell.Controls.Add(spItem)
            oRow.Cells.Add(oCell)
            tblOuter.Rows.Add(oRow)

            oRow = New TableRow
            oCell = New TableCell
            ' ColumnSpan 2 on the closing gap row. The template row above it has one cell.
            oCell.ColumnSpan = 2
            oCell.Height = Unit.Pixel(4)
            oRow.Cells.Add(oCell)
            tblOuter.Rows.Add(oRow)
        End If

        ' Outer frame with three columns: a 1px left border, the content cell that holds
        ' tblOuter, and a 1px right border. Border cells are filled with #6699cc.
        tblSubparts = New Table
        tblSubparts.CellPadding = 0
        tblSubparts.CellSpacing = 0
        tblSubparts.BackColor = Drawing.Color.FromName("#6699cc")
        tblSubparts.Width = Unit.Pixel(150)

        oRow = New TableRow
        oCell = New TableCell

        oCell.Width = Unit.Pixel(1)
        oCell.BackColor = Drawing.Color.FromName("#6699cc")
        oCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        oCell.VerticalAlign = VerticalAlign.Top
        oRow.Cells.Add(oCell)

        oCell = New TableCell
        oCell.BackColor = Drawing.Color.FromName("#f1f1f1")
        oCell.Controls.Add(tblOuter)
        oCell.VerticalAlign = VerticalAlign.Top
        oRow.Cells.Add(oCell)

        oCell = New TableCell
        oCell.Width = Unit.Pixel(1)
        oCell.BackColor = Drawing.Color.FromName("#6699cc")
        oCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        oCell.VerticalAlign = VerticalAlign.Top
        oRow.Cells.Add(oCell)

        tblSubparts.Rows.Add(oRow)

        ' This row spans all three columns to draw the 1px bottom border under the content.
        oRow = New TableRow
        oCell = New TableCell
        oCell.Height = Unit.Pixel(1)
        oCell.BackColor = Drawing.Color.FromName("#6699cc")
        oCell.ColumnSpan = 3
        oCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        oCell.VerticalAlign = VerticalAlign.Top
        oRow.Cells.Add(oCell)

        tblSubparts.Rows.Add(oRow)

        ' Final row styled by the stylesheet class clsPartBottom.
        oRow = New TableRow
        oCell = New TableCell
        oCell.CssClass = "clsPartBottom"
        oCell.ColumnSpan = 3
        oCell.Text = "<div style=""margin:1px;padding:0px;""></div>"
        oCell.VerticalAlign = VerticalAlign.Top
        oRow.Cells.Add(oCell)
        tblSubparts.Rows.Add(oRow)

        Return tblSubparts
    End Function


    ''' <summary>
    ''' Appends one table per visible group to the given cell. Each table has a header row (grip
    ''' image, bold title, minimize image) and a body row that spans the three header cells and
    ''' holds LinkGroup's output.
    ''' </summary>
    Private Sub LinksPart(ByRef tblCell As TableCell)
        Dim strTemplate As String = CType(mStringResMgr.GetObject("SWTemplate"), String)
        Dim tbl As Table
        Dim cell As TableCell
        Dim row As TableRow

        For Each group As SwitchboardGroup In Me.Groups
            If group.Visible Then
                tbl = New Table
                tbl.CellPadding = 0
                tbl.CellSpacing = 0
                tbl.CssClass = "clsPart"
                ' The group's ID becomes the block's element ID.
                tbl.ID = group.ID
                tbl.Style.Add("border-collapse", "separate")

                row = New TableRow
                cell = New TableCell
                cell.CssClass = "clsPartHead"
                cell.VerticalAlign = VerticalAlign.Top
                cell.HorizontalAlign = HorizontalAlign.Left
                ' Sets fixed 19x15 size attributes that match the grip image's height and
                ' width.
                cell.Attributes.Add("Height", "19")
                cell.Attributes.Add("Width", "15")
                cell.Text = "<img class=""clsPartHead"" src=""" & Me.ImageFolder & "/ID_gripblue.gif"" height=""19"" width=""15"">"
                row.Cells.Add(cell)

                cell = New TableCell
                cell.CssClass = "clsPartHead"
                cell.VerticalAlign = VerticalAlign.Middle
                cell.HorizontalAlign = HorizontalAlign.Left
                ' Group.Text is inserted into the markup as it is.
                cell.Text = "<b class=""clsPartHead"">" & group.Text & "</b>"
                cell.Width = Unit.Pixel(150)
                row.Cells.Add(cell)

                cell = New TableCell
                cell.CssClass = "clsPartRight"
                cell.VerticalAlign = VerticalAlign.Top
                cell.HorizontalAlign = HorizontalAlign.Right
                cell.Attributes.Add("Height", "19")
                cell.Attributes.Add("Width", "25")
                ' The minimize image carries class clsMinimize.
                cell.Text = "<img class=""clsMinimize"" src=""" & Me.ImageFolder & "/ID_downlevel.gif"" height=""19"" width=""25"">"
                row.Cells.Add(cell)

                tbl.Rows.Add(row)

                ' The body row spans the three header cells, so the framed group content lines
                ' up with the full header width.
                row = New TableRow
                cell = New TableCell
                cell.ColumnSpan = 3
                'Add the links
                cell.Controls.Add(LinkGroup(group))
                row.Cells.Add(cell)

                tbl.Rows.Add(row)
                tblCell.Controls.Add(tbl)
            End If
        Next group

    End Sub

    ''' <summary>
    ''' Called on postback with the argument written by LinkItem. It redirects only when the
    ''' argument equals some item's TargetUrl; any other value leaves the request to finish with
    ''' no redirect. Response.Redirect ends the current response.
    ''' </summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        If IsItemTargetUrl(eventArgument) Then
            Page.Response.Redirect(eventArgument)
        End If
    End Sub

    ''' <summary>
    ''' Linear search over every item of every group, hidden ones included. It returns True on
    ''' the first exact, case-sensitive match, and False when there are no groups or items.
    ''' </summary>
    Private Function IsItemTargetUrl(ByVal sUrl As String) As Boolean
        For Each group As SwitchboardGroup In Me.Groups
            For Each oItem As SwitchboardItem In group.Items
                If oItem.TargetUrl = sUrl Then Return True
            Next
        Next
        Return False
    End Function

End Class

''' <summary>
''' Naming container for instantiated item templates. It adds nothing to Panel beyond
''' INamingContainer.
''' </summary>
<ToolboxItem(False)> _
Public Class SWPanel
    Inherits Panel
    Implements INamingContainer
End Class
