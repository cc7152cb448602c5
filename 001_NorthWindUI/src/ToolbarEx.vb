Imports VelreLor.Windows.Forms

''' <summary>
''' A toolbar that creates its buttons through AddButton, shows or hides them for each host form
''' in StartService, and passes every click first to the ItemClick event and then to the host's
''' tool action methods.
''' </summary>
Public Class ToolbarEx
    Inherits DevExpress.XtraBars.Bar
    Implements IToolbarService

    ''' <summary>
    ''' Raised for every click that is not suppressed, with the clicked item's Name as Key;
    ''' Description is always String.Empty.
    ''' </summary>
    Public Event ItemClick(ByVal Key As String, ByVal Description As String) Implements IToolbarService.ItemClick
    ''' <summary>
    ''' When True, mnuMain_ItemClick returns at once, so no event is raised and no host action
    ''' runs; StopEventHandler sets it.
    ''' </summary>
    Private mblnLoading As Boolean
    ''' <summary>
    ''' The host passed to the latest StartService call; Nothing means no form is active, and
    ''' clicks then only raise ItemClick.
    ''' </summary>
    Private mobjForm As IToolbarHost

    ''' <summary>
    ''' BarName and Text both take Key, so the bar's caption is the same as its name.
    ''' </summary>
    Friend Sub New(ByVal Key As String, ByVal oManager As DevExpress.XtraBars.BarManager)

        MyBase.New(oManager)
        Me.BarName = Key
        Me.Text = Key
    End Sub

    ''' <summary>
    ''' AfterInitialization attaches this to the manager's ItemClick, so it receives clicks on
    ''' every item the manager owns, not only on this bar's links.
    ''' </summary>
    Private Sub mnuMain_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        'If the form is loading, just return
        If mblnLoading Then Return
        Dim objItem As DevExpress.XtraBars.BarItem
        Dim blnStatus As Boolean

        objItem = e.Item
        'Raise the ItemClick event
        RaiseEvent ItemClick(objItem.Name, String.Empty)

        'Execute the toolbar item action that specified in the form by developers
        If mobjForm Is Nothing Then Return

        ' True only for a BarButtonItem whose Down is set, so a pushed check-style button
        ' (ToolType 1 or 2 in AddButton) passes True and a command button passes False.
        blnStatus = False
        If TypeOf objItem Is DevExpress.XtraBars.BarButtonItem AndAlso CType(objItem, DevExpress.XtraBars.BarButtonItem).Down Then
            blnStatus = True
        End If
        ' BeforeInvokeToolAction can veto the action; any exception from either host call is
        ' reported through ErrorMsg.
        Try
            With mobjForm
                If .BeforeInvokeToolAction(objItem.Name, blnStatus, objItem.Tag) Then
                    .InvokeToolAction(objItem.Name, blnStatus, objItem.Tag)
                End If
            End With
        Catch objErr As Exception
            ErrorMsg(objErr, Me.GetType, "mnuMain_ItemClick")
        End Try

    End Sub

    ''' <summary>
    ''' Pass a host to activate it, or Nothing to shut the service down; every link's visibility
    ''' is recomputed either way.
    ''' </summary>
    Public Sub StartService(ByVal objToolbarHost As IToolbarHost) Implements IToolbarService.StartService
        Dim blnIsForm As Boolean
        Dim blnIsMDIChildForm As Boolean
        Dim objBarItem As DevExpress.XtraBars.BarItem
        Dim objLink As DevExpress.XtraBars.BarItemLink
        Dim objErr As Exception

        Try
            mobjForm = objToolbarHost
            blnIsForm = Not (objToolbarHost Is Nothing)
            ' Holds whether MainForm is an MDI container; it gates the visibility of "Main"
            ' category buttons.
            blnIsMDIChildForm = CType(MainForm, Form).IsMdiContainer
            'You can start one item for one button group if needed
            For Each objLink In Me.ItemLinks
                objBarItem = objLink.Item
                'This is the main menu and MDI child form
                If objBarItem.Category.Name <> "Main" Then
                    If objToolbarHost Is Nothing Then
                        objLink.Visible = blnIsForm
                    Else
                        'Hide the buttons that specified by developer in the form
                        If blnIsForm And Not mobjForm.IsButtonHidden(objBarItem.Name) Then
                            objLink.Visible = True
                        Else
                            objLink.Visible = False
                        End If
                    End If
                Else
                    If objToolbarHost Is Nothing Then
                        If blnIsMDIChildForm Then
                            objLink.Visible = True
                        Else
                            objLink.Visible = False
                        End If
                    Else
                        'Hide the buttons that specified by developer in the form
                        If blnIsMDIChildForm And Not mobjForm.IsButtonHidden(objBarItem.Name) Then
                            objLink.Visible = True
                        Else
                            objLink.Visible = False
                        End If
                    End If
                End If
            Next
            'objToolbarHost is nothing that means the service is shutdown 
            If Not (objToolbarHost Is Nothing) Then
                With Me.mobjForm
                    .OnServiceStarted()
                    .UpdateDirtyStatus()
                    .UpdateEditStatus()
                End With
            End If
        Catch objErr
            ' Errors go to ErrorMsg with this type and the method name and are not rethrown,
            ' so links after a failing one keep their old visibility.
            ErrorMsg(objErr, Me.GetType, "StartService")
        End Try
    End Sub


    ''' <summary>
    ''' An existing key makes this a no-op, and an exception from the key lookup counts as not
    ''' found.
    ''' </summary>
    Public Sub AddButton(ByVal ToolKey As String, _
                         Optional ByVal ToolText As String = Nothing, _
                          Optional ByVal ToolIcon As Object = Nothing, _
                          Optional ByVal ToolTip As String = Nothing, _
                          Optional ByVal InsertBefore As Object = Nothing, _
                          Optional ByVal BeginGroup As Boolean = False, _
                          Optional ByVal IsMainMenu As Boolean = False, _
                          Optional ByVal ToolType As Integer = cxToolbarButtonStyle.cxButtonCommand, _
                          Optional ByVal ToolGroup As String = Nothing, _
                          Optional ByVal ToolState As Integer = cxButtonState.cxButtonUnchecked, _
                          Optional ByVal ToolVisible As Boolean = True) Implements IToolbarService.AddButton

        Dim objItem As DevExpress.XtraBars.BarButtonItem
        Dim objLink As DevExpress.XtraBars.BarItemLink
        Dim objInfo As DevExpress.XtraBars.BarItemLink

        Try
            objItem = Manager.Items(ToolKey)
        Catch
            objItem = Nothing
        End Try
        If Not (objItem Is Nothing) Then Exit Sub

        objItem = New DevExpress.XtraBars.BarButtonItem

        objItem.Name = ToolKey
        objItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        ' Any ToolType other than command or 1/2 leaves without adding anything, because the
        ' item is not yet in Manager.Items.
        Select Case ToolType
            Case cxToolbarButtonStyle.cxButtonCommand
                objItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Default
            Case 1, 2
                objItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            Case Else
                Exit Sub
        End Select

        ' The image is appended to the manager's shared list and takes the last index: with 5
        ' images already, the new one gets index 5. A non-Icon image must be a Bitmap, and
        ' magenta is made transparent first.
        If Not (ToolIcon Is Nothing) Then
            If TypeOf ToolIcon Is Icon Then
                Manager.Images.Images.Add(CType(ToolIcon, Icon))
            Else
                CType(ToolIcon, Bitmap).MakeTransparent(Color.Magenta)
                Manager.Images.Images.Add(CType(ToolIcon, Image))
            End If
            objItem.ImageIndex = Manager.Images.Images.Count - 1
        End If


        With objItem
            ' VB compares Nothing as equal to String.Empty, so the default Nothing also leaves
            ' Caption unset.
            If ToolText <> String.Empty Then
                .Caption = ToolText
            End If

            ' The category follows IsMainMenu, and StartService then reads it. Without a
            ' tooltip, the hint falls back to the caption.
            If IsMainMenu Then
                .Category = Manager.Categories("Main")
            Else
                .Category = Manager.Categories("Edit")
            End If
            If ToolTip <> String.Empty Then
                .Hint = ToolTip
            Else
                .Hint = .Caption
            End If
        End With

        Manager.Items.Add(objItem)

        ' Nothing appends the link. A String is resolved by item name without regard to case.
        ' Any other value goes straight to the ItemLinks indexer.
        If InsertBefore Is Nothing Then
            objLink = AddItem(objItem)
        ElseIf TypeOf (InsertBefore) Is String Then
            objInfo = GetLinkInfoByName(InsertBefore)
            objLink = InsertItem(objInfo, objItem)
        Else
            objLink = InsertItem(ItemLinks(InsertBefore), objItem)
        End If

        ' BeginGroup starts a new group at this link, and ToolVisible sets only this bar's
        ' link.
        objLink.BeginGroup = BeginGroup
        objLink.Visible = ToolVisible
    End Sub

    ''' <summary>
    ''' Removes the bar link and then the manager item; an unknown key or any other failure is
    ''' silently ignored.
    ''' </summary>
    Public Sub RemoveButton(ByVal ToolKey As String) Implements IToolbarService.RemoveButton
        Dim objInfo As DevExpress.XtraBars.BarItemLink
        Try
            objInfo = GetLinkInfoByName(ToolKey)
            ItemLinks.Remove(objInfo)
            Manager.Items.Remove(Manager.Items(ToolKey))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Works on the manager item, so every link to it is affected; an unknown key is not
    ''' caught.
    ''' </summary>
    Public Property ButtonEnabled(ByVal ToolKey As String) As Boolean Implements IToolbarService.ButtonEnabled
        Get
            Return Me.Manager.Items(ToolKey).Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.Manager.Items(ToolKey).Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The cast assumes a BarButtonItem, which is what AddButton always creates.
    ''' </summary>
    Public Property ButtonPushed(ByVal ToolKey As String) As Boolean Implements IToolbarService.ButtonPushed
        Get
            Return CType(Me.Manager.Items(ToolKey), DevExpress.XtraBars.BarButtonItem).Down
        End Get
        Set(ByVal Value As Boolean)
            CType(Me.Manager.Items(ToolKey), DevExpress.XtraBars.BarButtonItem).Down = Value
        End Set
    End Property

    ''' <summary>
    ''' Works on this bar's link only. GetLinkInfoByName returns Nothing for an unknown key, and
    ''' accessing Visible then fails.
    ''' </summary>
    Public Property ButtonVisibility(ByVal ToolKey As String) As Boolean Implements IToolbarService.ButtonVisibility
        Get
            Return GetLinkInfoByName(ToolKey).Visible
        End Get
        Set(ByVal Value As Boolean)
            GetLinkInfoByName(ToolKey).Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Pass True to suppress click handling, for example while a form loads, and False to
    ''' resume it.
    ''' </summary>
    Public Sub StopEventHandler(ByVal blnStop As Boolean) Implements IToolbarService.StopEventHandler
        'blnStop = false means start event
        mblnLoading = blnStop
    End Sub

    ''' <summary>
    ''' ImageSize and UseLargeImage are not used; only the 32-bit color depth of the manager's
    ''' image list is set.
    ''' </summary>
    Public Sub BeforeInitialization(ByVal ImageSize As System.Drawing.Size, ByVal UseLargeImage As Boolean) Implements IToolbarService.BeforeInitialization
        Manager.Images.ColorDepth = ColorDepth.Depth32Bit
    End Sub

    Public Sub AfterInitialization() Implements IToolbarService.AfterInitialization
        ' Each call attaches another handler, so calling this twice would handle every click
        ' twice.
        AddHandler Manager.ItemClick, New DevExpress.XtraBars.ItemClickEventHandler(AddressOf mnuMain_ItemClick)
    End Sub

    ''' <summary>
    ''' Matches item names without regard to case and returns the first match; when nothing
    ''' matches, the function ends without Return and yields Nothing.
    ''' </summary>
    Private Function GetLinkInfoByName(ByVal ToolKey As String) As DevExpress.XtraBars.BarItemLink
        Dim objInfo As DevExpress.XtraBars.BarItemLink

        For Each objInfo In Me.ItemLinks
            If objInfo.Item.Name.ToLower = ToolKey.ToLower Then
                Return objInfo
            End If
        Next

    End Function

End Class
