Imports System.Windows.Forms

Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Controls.XtraControls
Imports VelreLor.Configuration
Imports VelreLor.UserInterface.Layout

Imports DevExpress.XtraBars
Imports DevExpress.LookAndFeel
Imports CSLA

Public Class MenuService
    Implements VelreLor.Windows.Forms.IMenuService

    Event ItemClick(ByVal MenuKey As String, ByVal ScreenKey As String) Implements IMenuBaseService.ItemClick
    Private WithEvents mobjMenu As DevExpress.XtraBars.Bar
    ''' <summary>
    ''' Image list shared with the bar manager from the constructor on, so an index into iml is also
    ''' a valid ImageIndex for any item; command entries add their images to the end of it.
    ''' </summary>
    Dim iml As New ImageList
    ''' <summary>
    ''' While True, both click handlers return without raising ItemClick; only StopEventHandler sets
    ''' it.
    ''' </summary>
    Dim mblnLoading As Boolean

    Sub New(ByVal m As Bar, ByVal objApp As IWindowsAppManager)
        mobjMenu = m
        ' Setting the manager's image list to iml must happen before any AddButton or
        ' CommandItemAdded call, because both compute ImageIndex from the list's count.
        mobjMenu.Manager.Images = iml
        ' Listening on the manager rather than the bar catches clicks on items at any depth,
        ' including those inside submenus.
        AddHandler mobjMenu.Manager.ItemClick, AddressOf mnuMain_ItemClick
        Global.VelreLor.Windows.Forms.MenuHelper.InitializeMenuService(objApp, Me)
    End Sub

    ''' <summary>
    ''' Reports the Key and Tag of a CXImageMenu sender, honouring the same loading flag as
    ''' mnuMain_ItemClick.
    ''' </summary>
    Private Sub MenuClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        If mblnLoading Then Exit Sub
        RaiseEvent ItemClick(CType(sender, VelreLor.Windows.Controls.CXImageMenu).Key, CType(sender, VelreLor.Windows.Controls.CXImageMenu).Tag)
    End Sub

    Public Sub RemoveButton(ByVal ToolKey As String) Implements IMenuService.RemoveButton
        Try
            ' When no link matches, il is Nothing and the next line throws; the empty Catch turns
            ' removal of an unknown key into a no-op.
            Dim il As DevExpress.XtraBars.BarItemLink = GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey)

            If Not il.Bar Is Nothing Then il.Bar.ItemLinks.Remove(il)
            If Not il.OwnerItem Is Nothing Then il.OwnerItem.Links.Remove(il)
            ' The link is detached from its bar or parent submenu first, then the item itself is
            ' dropped from the manager.
            mobjMenu.Manager.Items.Remove(mobjMenu.Manager.Items(ToolKey))
        Catch
        End Try
    End Sub

    Public Sub AddButton(ByVal ToolKey As String, _
     Optional ByVal ToolText As String = Nothing, _
     Optional ByVal ToolIcon As Object = Nothing, _
     Optional ByVal ToolTip As String = Nothing, _
     Optional ByVal InsertBefore As Object = Nothing, _
     Optional ByVal BeginGroup As Boolean = False, _
     Optional ByVal ShortCutKey As Integer = 0, _
     Optional ByVal ToolType As VelreLor.Windows.Forms.ToolButtonType = 0, _
     Optional ByVal ToolGroup As String = Nothing, _
     Optional ByVal ToolState As Integer = 0, _
     Optional ByVal ToolVisible As Boolean = True, _
     Optional ByVal ParentKey As String = Nothing) _
    Implements IMenuService.AddButton

        Dim bi As DevExpress.XtraBars.BarItem

        '
        ' Faire en sorte de ne pas créer un bouton ayant le meme Key ou Nom
        '
        Try
            ' GetLinkInfoByName returns Nothing for an unknown key, so reading Item throws; the
            ' Catch maps that to "no existing item".
            bi = GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey).Item
        Catch
            bi = Nothing
        End Try
        ' A duplicate key, compared case-insensitively, leaves the existing item untouched.
        If Not bi Is Nothing Then Exit Sub

        Select Case ToolType
            Case VelreLor.Windows.Forms.ToolButtonType.Radio
                ' Radio buttons are never created.
                Exit Sub

            Case VelreLor.Windows.Forms.ToolButtonType.MdiChildListMenu
                bi = New BarMdiChildrenListItem
            Case VelreLor.Windows.Forms.ToolButtonType.MenuRoot
                bi = New BarSubItem
            Case Else
                bi = New DevExpress.XtraBars.BarButtonItem
                Dim bt As DevExpress.XtraBars.BarButtonItem = bi
                Select Case ToolType
                    Case VelreLor.Windows.Forms.ToolButtonType.Radio
                        Exit Sub
                    Case VelreLor.Windows.Forms.ToolButtonType.CheckRight, VelreLor.Windows.Forms.ToolButtonType.CheckLeft
                        bt.ButtonStyle = BarButtonStyle.Check
                    Case Else
                        bt.ButtonStyle = BarButtonStyle.Default
                End Select
        End Select
        bi.Name = ToolKey
        bi.Visibility = BarItemVisibility.Always
        ' MDI child list items get no icon, caption or hint.
        If ToolType <> ToolButtonType.MdiChildListMenu Then
            If Not ToolIcon Is Nothing Then
                If TypeOf ToolIcon Is System.Drawing.Icon Then
                    mobjMenu.Manager.Images.Images.Add(CType(ToolIcon, System.Drawing.Icon))
                Else
                    ' Magenta pixels of a bitmap become transparent before it is stored.
                    CType(ToolIcon, Bitmap).MakeTransparent(System.Drawing.Color.Magenta)
                    mobjMenu.Manager.Images.Images.Add(CType(ToolIcon, Bitmap))
                End If
                ' The new image is the last one, e.g. a list holding 3 images grows to 4 and the
                ' item gets index 3.
                bi.ImageIndex = mobjMenu.Manager.Images.Images.Count - 1
            End If


            With bi
                If Not ToolText = String.Empty Then .Caption = ToolText
                If Not ToolTip = String.Empty Then
                    .Hint = ToolTip
                Else
                    ' With no tooltip, the hint repeats the caption.
                    .Hint = .Caption
                End If
            End With
        End If
        ' The item is registered with the manager before it is linked into the bar or a submenu.
        mobjMenu.Manager.Items.Add(bi)

        Dim bil As BarItemLink
        If ParentKey = String.Empty Then
            bil = mobjMenu.AddItem(bi)
        Else
            ' ParentKey must name a BarSubItem reachable from the bar; otherwise the lookup or the
            ' cast throws, and the exception is not caught here.
            bil = CType(GetLinkInfoByName(mobjMenu.ItemLinks, ParentKey).Item, DevExpress.XtraBars.BarSubItem).AddItem(bi)
        End If
        bil.BeginGroup = BeginGroup
        bil.Visible = ToolVisible

    End Sub

    Public Sub CommandItemAdded(ByVal Key As String, ByVal Caption As String, ByVal Img As Object, ByVal ParentKey As String) Implements IMenuService.CommandItemAdded
        Dim mnu As DevExpress.XtraBars.BarSubItem
        Dim blsm As DevExpress.XtraBars.BarSubItem
        Dim bis As DevExpress.XtraBars.BarSubItem
        Dim blm As DevExpress.XtraBars.BarButtonItem

        Try
            ' A submenu named mnuCommand must already exist on the bar; it is shown whenever an
            ' entry is added.
            mnu = CType(GetLinkInfoByName(mobjMenu.ItemLinks, "mnuCommand").Item, DevExpress.XtraBars.BarSubItem)
            mnu.Visibility = BarItemVisibility.Always

            ' An empty ParentKey creates a top-level submenu; otherwise a button is added under
            ' the submenu named "mnu__" plus ParentKey.
            If ParentKey = "" Then
                blsm = New DevExpress.XtraBars.BarSubItem
                ' The "mnu__" prefix keeps command names apart from ordinary keys, while Tag keeps
                ' the bare key, so ItemClick reports both.
                blsm.Name = "mnu__" & Key
                blsm.Caption = Caption
                blsm.Tag = Key
                ' The Command category is what CommandItemCleared uses to find and remove these
                ' items.
                blsm.Category = mobjMenu.Manager.Categories("Command")
                If Not Img Is Nothing Then
                    ' The first command image marks mnuCommand's Tag with the image count before
                    ' it, e.g. "5" if it lands at index 5; CommandItemCleared trims iml back to
                    ' that count.
                    If mnu.Tag Is Nothing Then mnu.Tag = CStr(iml.Images.Count)
                    iml.Images.Add(Img)
                    blsm.ImageIndex = iml.Images.Count - 1
                End If
                mobjMenu.Manager.Items.Add(blsm)
                mnu.AddItem(blsm)
            Else
                ' The parent is searched only under mnuCommand.
                bis = CType(GetLinkInfoByName(mnu.ItemLinks, "mnu__" & ParentKey).Item, DevExpress.XtraBars.BarSubItem)
                If Not bis Is Nothing Then
                    blm = New DevExpress.XtraBars.BarButtonItem
                    blm.Name = "mnu__" & Key
                    blm.Caption = Caption
                    blm.Tag = Key
                    blm.Category = mobjMenu.Manager.Categories("Command")
                    If Not Img Is Nothing Then
                        If mnu.Tag Is Nothing Then mnu.Tag = CStr(iml.Images.Count)
                        iml.Images.Add(Img)
                        blm.ImageIndex = iml.Images.Count - 1
                    End If
                    mobjMenu.Manager.Items.Add(blm)
                    bis.AddItem(blm)
                End If
            End If

        Catch ex As Exception
            ErrorMsg(ex, Me.GetType(), "tvSW_ItemAdded")
        End Try
    End Sub

    Public Sub CommandItemCleared() Implements IMenuService.CommandItemCleared
        Try
            Dim c As Integer
            Dim blm As DevExpress.XtraBars.BarItem
            Dim mnu As DevExpress.XtraBars.BarSubItem
            mnu = CType(GetLinkInfoByName(mobjMenu.ItemLinks, "mnuCommand").Item, DevExpress.XtraBars.BarSubItem)
            ' An empty Tag means no image mark was recorded, and nothing is cleared.
            If mnu.Tag = String.Empty Then Exit Sub

            c = CType(mnu.Tag, Integer)
            ' Trims images from the end down to the mark, e.g. with a mark of 10 and 13 images it
            ' removes indices 12, 11 and 10, leaving ordinary buttons' image indices valid.
            While iml.Images.Count > c
                iml.Images.RemoveAt(iml.Images.Count - 1)
            End While
            mnu.Visibility = BarItemVisibility.Never
            mnu.ItemLinks.Clear()

            Dim i As Integer = 0
            ' The index advances only when nothing is removed, because each removal shifts the
            ' next item into the current slot.
            Do While i < mobjMenu.Manager.Items.Count
                blm = mobjMenu.Manager.Items(i)
                If blm.Category.Name = "Command" Then
                    mobjMenu.Manager.Items.Remove(blm)
                Else
                    i += 1
                End If
            Loop
        Catch ex As Exception
            ' technical error
            ErrorMsg(ex, Me.GetType(), "tvSW_ItemCleared")
        End Try
    End Sub

    Public Property ButtonEnabled(ByVal ToolKey As String) As Boolean Implements IMenuBaseService.ButtonEnabled
        Get
            ' Enabled is set on the item, so every link to that item follows it; an unknown key
            ' throws.
            Return GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey).Item.Enabled
        End Get
        Set(ByVal Value As Boolean)
            GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey).Item.Enabled = Value
        End Set
    End Property

    Public Property ButtonPushed(ByVal ToolKey As String) As Boolean Implements IMenuBaseService.ButtonPushed
        Get
            ' The cast requires a BarButtonItem, so submenus and MDI lists cannot be pushed.
            Return CType(GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey).Item, BarButtonItem).Down
        End Get
        Set(ByVal Value As Boolean)
            CType(GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey).Item, BarButtonItem).Down = Value
        End Set
    End Property

    Public Property ButtonVisibility(ByVal ToolKey As String) As Boolean Implements IMenuBaseService.ButtonVisibility
        Get
            ' Visibility is per link, unlike Enabled, so other links to the same item are
            ' unaffected.
            Return GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey).Visible
        End Get
        Set(ByVal Value As Boolean)
            GetLinkInfoByName(mobjMenu.ItemLinks, ToolKey).Visible = Value
        End Set
    End Property

    Public Sub StopEventHandler(ByVal blnStop As Boolean) Implements IMenuBaseService.StopEventHandler
        mblnLoading = blnStop
    End Sub

    Private Sub mnuMain_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If mblnLoading Then Exit Sub
        ' Reports the item's Name and Tag; for command entries these are "mnu__" plus the key and
        ' the bare key.
        RaiseEvent ItemClick(e.Item.Name, e.Item.Tag)
    End Sub

    Private Function GetLinkInfoByName(ByVal links As DevExpress.XtraBars.BarItemLinkCollection, ByVal ToolKey As String) As DevExpress.XtraBars.BarItemLink
        Dim l As DevExpress.XtraBars.BarItemLink
        For Each l In links
            ' Matching ignores case and runs depth first, so the first match in bar order wins,
            ' descending into submenus before later siblings.
            If l.Item.Name.ToLower = ToolKey.ToLower Then
                Return l
            End If
            If TypeOf l.Item Is DevExpress.XtraBars.BarSubItem Then
                Dim l1 As DevExpress.XtraBars.BarItemLink = GetLinkInfoByName(CType(l.Item, DevExpress.XtraBars.BarSubItem).ItemLinks, ToolKey)
                ' A Nothing result from a submenu means no match there, and the search continues
                ' with the next link; when no link matches, the function returns Nothing.
                If Not l1 Is Nothing Then
                    Return l1
                End If
            End If
        Next
    End Function

End Class
