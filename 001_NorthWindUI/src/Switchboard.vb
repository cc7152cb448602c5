Imports VelreLor.Windows.Forms
Partial Public Class Switchboard
    Implements ISwitchboardService

    Private mobjApp As VelreLor.Windows.Forms.IWindowsAppManager 'holds reference to Application Manager
    Private mobjHost As ISwitchboardHost 'holds reference to Switchboard Host
    Protected resources As System.Resources.ResourceManager

    ''' <summary>
    ''' resources must exist before InitializeComponent, which reads the control's background image
    ''' from it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        resources = New System.Resources.ResourceManager(GetType(Switchboard))

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Wraps SmallImages; BeforeInitialization refills it.
    ''' </summary>
    Public Property ImageList() As System.Windows.Forms.ImageList Implements ISwitchboardService.ImageList
        Get
            Return Me.SmallImages
        End Get
        Set(ByVal Value As System.Windows.Forms.ImageList)
            Me.SmallImages = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes the clicked item's name, which is the Key given to AddGroupItem, to the host.
    ''' </summary>
    Private Sub SwitchboardLinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs)
        mobjHost.LoadObject(e.Link.ItemName)
    End Sub

    Public Sub Clear() Implements ISwitchboardService.Clear
        Me.Groups.Clear()
        mobjHost.OnItemCleared()
    End Sub

    ''' <summary>
    ''' mobjHost must already be set by BeforeInitialization, because the host is notified at the
    ''' end.
    ''' </summary>
    Public Sub AddGroup(ByVal Key As String, ByVal Caption As String, ByVal Img As System.Object, ByVal UseLargeImage As Boolean) Implements ISwitchboardService.AddGroup

        Dim objNewGroup As DevExpress.XtraNavBar.NavBarGroup = New DevExpress.XtraNavBar.NavBarGroup

        With objNewGroup
            .Name = Key
            .Caption = Caption

            If Not Img Is Nothing Then
                ' An image exactly 16 pixels wide becomes the small caption image; any other width
                ' becomes the large one.
                If CType(Img, Image).Width = 16 Then
                    .SmallImage = Img
                    .GroupCaptionUseImage = DevExpress.XtraNavBar.NavBarImage.Small

                Else
                    .LargeImage = Img
                    .GroupCaptionUseImage = DevExpress.XtraNavBar.NavBarImage.Large
                End If

            End If

            ' AddGroupItem later reads this style to decide whether its items get SmallImage or
            ' LargeImage.
            If UseLargeImage Then
                .GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.LargeIconsText
            Else
                .GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.SmallIconsText
            End If


            .Expanded = True
            ' Every group gets the same background from the resources and the "Style1" style that
            ' InitializeComponent defines.
            .BackgroundImage = CType(resources.GetObject("navBarGroup.BackgroundImage"), System.Drawing.Image)
            .StyleBackgroundName = "Style1"

        End With

        Me.Groups.Add(objNewGroup)


        ' An empty parent key tells the host this is a top-level group.
        mobjHost.OnItemAdded(Key, objNewGroup.Caption, Img, "")
    End Sub

    Public Sub AddGroupItem(ByVal Key As String, ByVal Caption As String, ByVal Img As System.Object, ByVal ParentKey As String) Implements ISwitchboardService.AddGroupItem
        Dim objNewItem As DevExpress.XtraNavBar.NavBarItem = New DevExpress.XtraNavBar.NavBarItem

        ' ParentKey must name a group already added; IsGroupExisted can check this first.
        Dim objGroup As DevExpress.XtraNavBar.NavBarGroup = Me.Groups(ParentKey)

        With objNewItem
            .Caption = Caption
            If Not Img Is Nothing Then
                If objGroup.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.SmallIconsText Then
                    .SmallImage = Img
                Else
                    .LargeImage = Img
                End If
            End If
            .Name = Key
            AddHandler .LinkClicked, New DevExpress.XtraNavBar.NavBarLinkEventHandler(AddressOf SwitchboardLinkClicked)
        End With
        Me.Items.Add(objNewItem)

        objGroup.ItemLinks.Add(New DevExpress.XtraNavBar.NavBarItemLink(objNewItem))

        mobjHost.OnItemAdded(objNewItem.Name, objNewItem.Caption, Img, ParentKey)
    End Sub

    Public Sub AfterInitialization() Implements ISwitchboardService.AfterInitialization

    End Sub

    ''' <summary>
    ''' Must run before any other member that calls the host, since it stores mobjHost. It also
    ''' resets the image list to the single "ID_Menu" icon at index 0.
    ''' </summary>
    Public Sub BeforeInitialization(ByVal objSwitchboardHost As VelreLor.Windows.Forms.ISwitchboardHost, ByVal objApp As VelreLor.Windows.Forms.IWindowsAppManager) Implements ISwitchboardService.BeforeInitialization
        Dim objList As System.Windows.Forms.ImageList
        mobjApp = objApp
        mobjHost = objSwitchboardHost

        'Store any resource you want to load
        'Also store associate commands for left navigation bar item if you want
        objList = Me.ImageList
        With objList
            .ColorDepth = ColorDepth.Depth32Bit
            .TransparentColor = Color.Magenta
            .Images.Clear()
            .Images.Add(mobjApp.LoadResIcon("ID_Menu"))
        End With
    End Sub

    ''' <summary>
    ''' Both a Nothing result and an exception from the indexer count as not existing.
    ''' </summary>
    Public Function IsGroupExisted(ByVal Key As String) As Boolean Implements ISwitchboardService.IsGroupExisted
        Dim objNode As DevExpress.XtraNavBar.NavBarGroup
        Try
            objNode = Me.Groups(Key)
            Return Not (objNode Is Nothing)
        Catch
            Return False
        End Try
    End Function

End Class
