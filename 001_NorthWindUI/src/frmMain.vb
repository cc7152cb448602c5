Imports NorthWind.BusinessObject
Imports VelreLor.Configuration
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Forms.MdiHost
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports CSLA
Imports System.IO
Imports System.ComponentModel
Imports System.Reflection
Imports System.Resources
Imports System.Threading
Imports VelreLor.Windows.Forms.Design
Imports System.Security.Principal

Partial Public Class frmMain
	Inherits CXMdiMain
	Implements IWindowsAppManager
	Implements ISwitchboardHost

	' Resource management
	Friend WithEvents tbMain As ToolbarEx
	''' <summary>
	''' The three resource managers read named resources from the assembly that holds frmMain;
	''' LoadResIcon, LoadResBMP and LoadResString each read through one of them, so a resource name
	''' must exist in the matching table.
	''' </summary>
	Dim mIconResMgr As New ResourceManager("NorthWindUI.IconImages", GetType(frmMain).Module.Assembly)
	Dim mBMPResMgr As New ResourceManager("NorthWindUI.BmpImages", GetType(frmMain).Module.Assembly)
	Dim mStringResMgr As New ResourceManager("NorthWindUI.StringTable", GetType(frmMain).Module.Assembly)

	' layout object
	Private mobjLayout As CXLayoutFile
	' lookup object
	Private mobjLookupObject As Lookup
    ''' <summary>
    ''' Created in frmMain_Load before anything sets StatusbarVisibility or SwitchboardVisibility,
    ''' because both setters use it; its ItemClick event is routed to MenuClicked.
    ''' </summary>
    Private WithEvents mobjMenu As MenuService

    ''' <summary>
    ''' Built while the form's fields are initialised, so it receives this form before the
    ''' constructor body and InitializeComponent have run.
    ''' </summary>
    Private mobjPrintService As PrintService = New PrintService(Me)

    ''' <summary>
    ''' Starts with a backslash because it is appended directly to a directory path that has no
    ''' trailing separator, in both frmMain_Load and frmMain_Closing.
    ''' </summary>
    Private Const AppConfigFile As String = "\NorthWindApp.config"
    ''' <summary>
    ''' Filled from disk in frmMain_Load and written back with the window's current bounds and panel
    ''' states in frmMain_Closing; it holds Nothing until the form has loaded.
    ''' </summary>
    Private mobjAppSettings As WindowsAppSettings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

	Private mobjSB As StatusbarService
	''' <summary>
	''' STAThread puts the UI thread in a single-threaded COM apartment, as Windows Forms needs;
	''' Application.Run pumps messages until this main window closes.
	''' </summary>
	<STAThread()> Shared Sub Main()
		Application.Run(New frmMain)
	End Sub
	Public ReadOnly Property AppSettings() As WindowsAppSettings Implements IWindowsAppManager.AppSettings
		Get
			Return Me.mobjAppSettings
		End Get
	End Property

	''' <summary>
	''' Walks TypeToCheck and then each base type, returning True when one of them is CheckAgainst;
	''' e.g. a form class derived from CXWinFormBase fails the first test and matches on the next
	''' step. The loop ends once a type has no base, so System.Object itself is never compared.
	''' </summary>
	Private Function TypeInheritsFrom(ByVal TypeToCheck As Type, ByVal CheckAgainst As Type) As Boolean
		Dim T As Type
		T = TypeToCheck
		Do While Not T.BaseType Is Nothing
			If T Is CheckAgainst Then
				Return True
			End If
			T = T.BaseType
		Loop
		Return False
	End Function

	''' <summary>
	''' Starts in the executable's own folder and looks at its immediate subfolders for one named
	''' "UI", compared case-insensitively; if none is found it climbs one level and repeats up to
	''' the drive root. An empty string comes back when no level has such a folder.
	''' </summary>
	Private Function GetDBDirectory() As String
		Dim objCurDir As DirectoryInfo = New DirectoryInfo(Application.ExecutablePath).Parent
		Dim objChildDir As DirectoryInfo
		Dim objDirectories() As DirectoryInfo
		Do Until objCurDir Is Nothing
			objDirectories = objCurDir.GetDirectories()
			For Each objChildDir In objDirectories
				If objChildDir.Name.ToUpper() = "UI" Then
					Return objChildDir.FullName
				End If
			Next
			' go 1 level up
			objCurDir = objCurDir.Parent
		Loop
		Return ""
    End Function

    '-------------------------------------------------------------------------------
    'Routine:   [private function CloseMdi]
    '
    'Objective: close MDI child forms
    '-------------------------------------------------------------------------------
    Private Function CloseMdi(Optional ByVal blnCloseAll As Boolean = False) As Boolean
        ' With no child windows there is nothing to close, and ActiveMdiChild is never touched.
        If MyClass.MdiChildren.GetLength(0) = 0 Then
            Return True
        End If
        Try
            ' Closing every child is what LogOff relies on, because any child can refuse to close.
            If blnCloseAll Then
                Dim frm As Form
                For Each frm In MyClass.MdiChildren
                    frm.Close()
                Next
                ' Counts the remaining children after the loop, so the result is True only if
                ' every form really closed.
                Return (MyClass.MdiChildren.GetLength(0) = 0)
            Else
                ' Closes just the active child; if there is none, the exception is caught below
                ' and False is returned.
                Me.ActiveMdiChild.Close()
                Return True
            End If
        Catch
            Return False
        End Try

    End Function

    '-------------------------------------------------------------------------------
    'Routine:   [private function LogOn]
    '
    'Objective: Used when logged on from the frmLogin form.  Check if "Authentication" = "VelreLor"
    '-------------------------------------------------------------------------------
    Private Sub LogOn()
        Dim objFrmLogin As frmLogin
        ' Only the two listed values sign anybody in; any other value, a missing key included,
        ' matches neither case and goes straight on to the logged-on menu state.
        Select Case ConfigurationSettings.AppSettings.Item("Authentication")
            Case "VelreLor"
                objFrmLogin = New frmLogin()
                ' A cancelled login dialog returns early, leaving the menus in the logged-off
                ' state and the switchboard empty.
                Dim dlgResult As DialogResult = objFrmLogin.ShowDialog()
                objFrmLogin.Dispose()
                If dlgResult <> DialogResult.OK Then
                    Exit Sub
                End If
                ' The name is read from the thread's principal after the dialog returns OK, and it
                ' is passed to Status with 1.
                Status(Thread.CurrentPrincipal.Identity.Name, 1)
            Case "Windows"
                If WindowsIdentity.GetCurrent.IsAuthenticated Then
                    Status(WindowsIdentity.GetCurrent.Name, 1)
                Else
                    Exit Sub
                End If
        End Select

        ' Menus switch to the logged-on set before the switchboard is filled.
        LogMenuStatus(True)

		' Load switchboard item
		SwitchboardHelper.InitializeSwitchboardService(Me, Me.tvSW, Me)
	End Sub

	''' <summary>
	''' Nothing is cleared unless every child window actually closed, so a form that refuses to
	''' close keeps the user signed in.
	''' </summary>
	Private Sub LogOff()
		If CloseMdi(True) Then
			Try
                Me.tvSW.Clear()
                LogMenuStatus(False)
                Thread.CurrentPrincipal = Nothing
				Status(String.Empty, 1)
			Catch ex As Exception
				ErrorMsg(ex, Me.GetType, "LogOff")
			End Try
		End If
	End Sub
	''' <summary>
	''' The ButtonPushed change is wrapped in StopEventHandler(True)/(False), so the menu check mark
	''' can follow Value; MenuClicked toggles this property on mnuViewStatusBar, so keep that
	''' wrapping when changing this setter.
	''' </summary>
	Public Property StatusbarVisibility() As Boolean Implements IWindowsAppManager.StatusbarVisibility
        Set(ByVal Value As Boolean)
            Me.mobjSB.Visible = Value
            mobjMenu.StopEventHandler(True)
            mobjMenu.ButtonPushed("mnuViewStatusBar") = Value
            mobjMenu.StopEventHandler(False)
        End Set
        Get
            Return Me.mobjSB.Visible
        End Get
    End Property
    ''' <summary>
    ''' Keeps the dock window, the mnuViewCmdTree check mark and the toolbar's "Main" button in
    ''' step, each updated inside StopEventHandler; RefreshMdiClient then resizes the MDI area to
    ''' match the dock's new state.
    ''' </summary>
    Public Property SwitchboardVisibility() As Boolean Implements IWindowsAppManager.SwitchboardVisibility
        Set(ByVal Value As Boolean)
            If Value Then
                Me.DockableWindow1.ShowDockWindow()

            Else
                Me.DockableWindow1.HideDockWindow()

            End If
            mobjMenu.StopEventHandler(True)
            mobjMenu.ButtonPushed("mnuViewCmdTree") = Value
            mobjMenu.StopEventHandler(False)
            tbMain.StopEventHandler(True)
            tbMain.ButtonPushed("Main") = Value
            tbMain.StopEventHandler(False)
            RefreshMdiClient()
        End Set
        Get
            Return Me.DockableWindow1.DockWindowVisible
        End Get
    End Property
    Public ReadOnly Property MenuService() As VelreLor.Windows.Forms.IMenuService Implements IWindowsAppManager.MenuService
        Get
            Return mobjMenu
        End Get
    End Property
    Public ReadOnly Property StatusBarService() As VelreLor.Windows.Forms.IStatusBarService Implements IWindowsAppManager.StatusBarService
        Get
            Return mobjSB
        End Get
    End Property
    ''' <summary>
    ''' ResourceManager.GetObject returns Nothing for an unknown name, so a missing bitmap comes
    ''' back as Nothing; there is no Try here, so a resource of another type throws
    ''' InvalidCastException to the caller.
    ''' </summary>
    Public Function LoadResBMP(ByVal ResName As String) As System.Drawing.Image Implements IWindowsAppManager.LoadResBMP
        Dim imgRet As Image
        imgRet = CType(mBMPResMgr.GetObject(ResName), Image)
        Return imgRet
    End Function
    Public Function LoadResIcon(ByVal ResName As String) As System.Drawing.Icon Implements IWindowsAppManager.LoadResIcon
        Dim iconRet As Icon
        iconRet = CType(mIconResMgr.GetObject(ResName), Icon)
        Return iconRet
    End Function

    ''' <summary>
    ''' An exception such as a failed cast returns the key itself, e.g. "lblName" gives back
    ''' "lblName"; an unknown name gives Nothing from GetObject, not an exception, so Nothing is
    ''' returned then.
    ''' </summary>
    Public Function LoadResString(ByVal ResName As String) As String Implements IWindowsAppManager.LoadResString
        Try
            Return CType(mStringResMgr.GetObject(ResName), String)
        Catch
            Return ResName
        End Try
    End Function

    ''' <summary>
    ''' Uses the same fallback as LoadResString: when the library lookup throws, the requested name
    ''' itself is returned.
    ''' </summary>
    Public Function LoadResStringFromLib( _
    ByVal resName As String) As String Implements IWindowsAppManager.LoadResStringFromLib

        Try
            Return NorthWind.LibResourceManager.GetString(resName)
        Catch
            Return resName
        End Try

    End Function


    ''' <summary>
    ''' vntReturn needs at least three slots, which are filled as 0 for the bound value, 1 for the
    ''' replace value and 2 for the search value. When the dialog is not confirmed the result is
    ''' False and the array is left as the dialog left it.
    ''' </summary>
    Public Function CallPromptForm(ByVal ObjectName As String, ByVal BoundProperty As String, ByVal ReplaceProperty As String, ByVal SearchProperty As String, ByVal TopLeft As Point, ByVal BottomRight As Point, ByRef vntReturn() As Object, ByVal _filters As VelreLor.BusinessObject.Filters.CXFilters) As Boolean Implements IWindowsAppManager.CallPromptForm
        Dim objPromptForm As New frmObjectModal
        Try
            With objPromptForm
                .Initialize(Me, ObjectName, BoundProperty, ReplaceProperty, TopLeft, BottomRight, vntReturn, _filters)
                If .ShowDialog = DialogResult.OK Then
                    vntReturn(0) = GetPropertyValue(.Current, BoundProperty)
                    vntReturn(1) = GetPropertyValue(.Current, ReplaceProperty)
                    ' In VB, Nothing compares equal to String.Empty, so a missing SearchProperty
                    ' is also covered here. A case-insensitive match reuses slot 0, e.g.
                    ' BoundProperty "CustomerID" with SearchProperty "customerid" copies
                    ' vntReturn(0) without reading the property again.
                    If SearchProperty = String.Empty OrElse SearchProperty.ToLower = BoundProperty.ToLower Then
                        vntReturn(2) = vntReturn(0)
                    Else
                        vntReturn(2) = GetPropertyValue(.Current, SearchProperty)
                    End If
                    Return True
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            ' After the error is reported, control falls off the end of the function, which
            ' returns the Boolean default, False.
            ErrorMsg(ex, Me.GetType, "CallPromptForm")
        Finally
            objPromptForm.Dispose()
        End Try
    End Function
    Public Function GetLookup() As Object Implements IWindowsAppManager.GetLookup
        Return mobjLookupObject
    End Function
    Public Function GetLayout() As VelreLor.UserInterface.Layout.CXLayoutFile Implements IWindowsAppManager.GetLayout
        Return mobjLayout

    End Function

    ''' <summary>
    ''' Resolves a bare class name inside the assembly and namespace that hold Lookup; e.g.
    ''' "Customer" becomes that namespace plus ".Customer". Assembly.GetType returns Nothing for a
    ''' name it cannot find.
    ''' </summary>
    Public Function TypeFromString(ByVal ObjectName As String) As Type Implements IWindowsAppManager.TypeFromString
        Dim type As Type = GetType(Lookup)
        Return type.Assembly.GetType(GetType(Lookup).Namespace + "." + ObjectName)
    End Function

    Public Function CreateObjectEx(ByVal ObjectName As String) As Object Implements IWindowsAppManager.CreateObjectEx
        Dim objBusinessBase As Object
        ' Passing True lets Activator use a non-public parameterless constructor; if
        ' TypeFromString found nothing, this call throws before the Try.
        objBusinessBase = Activator.CreateInstance(TypeFromString(ObjectName), True)
        ' Objects not derived from BusinessBaseDerived fail the cast, which is swallowed, so they
        ' are returned without the shared lookup object.
        Try
            CType(objBusinessBase, VelreLor.BusinessObject.BusinessBaseDerived).LookupObject = mobjLookupObject
        Catch
        End Try
        Return objBusinessBase
    End Function

    ''' <summary>
    ''' param is either a loaded collection or a business Type, and the form class is found by
    ''' naming convention, e.g. type Customer gives "NorthWindUI.frmCustomer". The form is returned
    ''' only when it opens as an MDI child; BackendOnly objects, failed Initialize calls, modal
    ''' dialogs and exceptions all return Nothing. A missing form class makes CreateInstance return
    ''' Nothing, and the next line's exception ends in the Catch.
    ''' </summary>
    Public Function LoadForm(ByVal param As Object, Optional ByVal intPos As Integer = 0, Optional ByVal filters As VelreLor.BusinessObject.Filters.CXFilters = Nothing, Optional ByVal GridCaller As RefreshCaller = Nothing, Optional ByVal DataFormType As CXDataForm.CXDataFormType = CXDataForm.CXDataFormType.Normal, Optional ByVal ParentDataForm As CXWinFormBase = Nothing, Optional ByVal ChildAddNewMode As Boolean = False) As CXWinFormBase Implements IWindowsAppManager.LoadForm
        Dim objFormToLoad As CXDataForm
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim objAssembly As [Assembly] = GetType(frmMain).Module.Assembly
        Try
            If TypeOf param Is CSLA.BusinessCollectionBase Then
                ' The layout is looked up by the collection's business type name, so that name
                ' must have an entry in CXObjectLays.
                If GetLayout.CXObjectLays.Item( _
                    CType(param, VelreLor.BusinessObject.BusinessCollectionBaseDerived).BusinessType.Name).UIType = VelreLor.UserInterface.Layout.UITypeEnum.BackendOnly Then
                    Return Nothing
                End If
                ' creates a instance of the form
                objFormToLoad = CType(objAssembly.CreateInstance("NorthWindUI.frm" + CType(param, VelreLor.BusinessObject.BusinessCollectionBaseDerived).BusinessType.Name), CXDataForm)
                objFormToLoad.DataFormType = DataFormType
                objFormToLoad.ParentDataForm = ParentDataForm
                ' Only the collection branch passes intPos; the Type branch below passes False in
                ' that position.
                If Not objFormToLoad.Initialize(Me, CType(param, VelreLor.BusinessObject.BusinessCollectionBaseDerived), filters, intPos) Then
                    objFormToLoad.Close()
                    Return Nothing
                End If
            Else
                ' check if the UI type is backend only
                If GetLayout.CXObjectLays.Item( _
                    CType(param, Type).Name).UIType = VelreLor.UserInterface.Layout.UITypeEnum.BackendOnly Then
                    Return Nothing
                End If
                ' creates a instance of the form
                objFormToLoad = CType(objAssembly.CreateInstance("NorthWindUI.frm" + CType(param, Type).Name), CXDataForm)
                objFormToLoad.DataFormType = DataFormType
                objFormToLoad.ParentDataForm = ParentDataForm
                If Not objFormToLoad.Initialize(Me, CType(param, Type), filters, False) Then
                    objFormToLoad.Close()
                    Return Nothing
                End If
            End If
            objFormToLoad.InitChildFormDirtySavedStatus(ChildAddNewMode)

            ' A child opened from another form starts in the parent's mode, "Edit" when the parent
            ' is editable and "Browse" otherwise.
            If Not ParentDataForm Is Nothing Then
                If ParentDataForm.Editable Then
                    CType(objFormToLoad, IToolbarHost).InvokeToolAction("Edit", True, Nothing)
                Else
                    CType(objFormToLoad, IToolbarHost).InvokeToolAction("Browse", True, Nothing)
                End If
            End If

            ' Dialog forms run modally and are always editable, and they are disposed here, so the
            ' caller never receives them.
            If TypeOf objFormToLoad Is CXDialogForm Then
                CType(objFormToLoad, CXDialogForm).Editable = True
                If CType(objFormToLoad, CXDialogForm).ShowDialog = DialogResult.OK Then
                    ' GridCaller runs only when the dialog is confirmed, so the calling grid
                    ' refreshes only after a save.
                    If Not GridCaller Is Nothing Then GridCaller.Invoke()
                End If
                If Not ParentDataForm Is Nothing AndAlso Not ParentDataForm.GetToolbarService Is Nothing Then
                    ' Restarts the parent's toolbar service with the parent as its host once the
                    ' dialog has closed.
                    ParentDataForm.GetToolbarService.StartService(ParentDataForm)
                End If
                objFormToLoad.Dispose()
                Return Nothing
            Else
                ' Non-dialog forms keep GridCaller as Caller, so the refresh can run later while
                ' the window stays open.
                objFormToLoad.MdiParent = Me
                objFormToLoad.Caller = GridCaller
                objFormToLoad.Show()
                Return objFormToLoad
            End If
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "LoadForm")
        Finally
            ' Runs on every path, early Returns included, so the wait cursor never outlives the
            ' call.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function
    Public ReadOnly Property IsRootDelegate() As VelreLor.Windows.Forms.Design.IsRootControl Implements IWindowsAppManager.IsRootDelegate
        Get
            Return New IsRootControl(AddressOf mControlHelper.IsRootControl)
        End Get
    End Property

    Public ReadOnly Property PrintService() As VelreLor.Windows.Forms.IPrintService Implements VelreLor.Windows.Forms.IWindowsAppManager.PrintService
        Get
            Return Me.mobjPrintService
        End Get
    End Property
    Public ReadOnly Property ToolbarService() As VelreLor.Windows.Forms.IToolbarService Implements VelreLor.Windows.Forms.IWindowsAppManager.ToolbarService
        Get
            Return Me.tbMain
        End Get
    End Property
    ''' <summary>
    ''' The Login item is visible only when logged off, and Change Password and Log Off only when
    ''' logged on.
    ''' </summary>
    Private Sub LogMenuStatus(ByVal Logoned As Boolean)
        If Logoned Then
            mobjMenu.ButtonVisibility("mnuFileLogin") = False
            mobjMenu.ButtonVisibility("mnuFileChangePwd") = True
            mobjMenu.ButtonVisibility("mnuFileLogOff") = True
        Else
            mobjMenu.ButtonVisibility("mnuFileLogin") = True
            mobjMenu.ButtonVisibility("mnuFileChangePwd") = False
            mobjMenu.ButtonVisibility("mnuFileLogOff") = False
        End If
    End Sub
    Private Sub MenuClicked(ByVal Key As String, ByVal Parameter As String) Handles mobjMenu.ItemClick
        Dim frm As frmChangePwd
        Select Case Key
            Case "mnuFileLogin"
                Me.LogOn()
            Case "mnuFileLogOff"
                Me.LogOff()
            Case "mnuFileChangePwd"
                frm = New frmChangePwd
                frm.ShowDialog()
                frm.Dispose()
            Case "mnuFileClose"
                CloseMdi()
            Case "mnuFileCloseAll"
                CloseMdi(True)
            Case "mnuFileExit"
                ' Closing the main window ends the program (Mono's Application.Exit hangs when a closing form pumps messages).
                Me.Close()
            Case "mnuHelpAbout"
                MsgBox(Me.Text & vbCrLf & "Version " & Application.ProductVersion, MsgBoxStyle.Information, Me.Text)
            Case "mnuViewCmdTree"
                Me.SwitchboardVisibility = Not Me.SwitchboardVisibility
            Case "mnuViewStatusBar"
                Me.StatusbarVisibility = Not Me.StatusbarVisibility
            Case "mnuWindowArrangeIcons"
                Me.LayoutMdi(MdiLayout.ArrangeIcons)
            Case "mnuWindowCascade"
                Me.LayoutMdi(MdiLayout.Cascade)
            Case "mnuWindowTileHorizontal"
                Me.LayoutMdi(MdiLayout.TileHorizontal)
            Case "mnuWindowTileVertical"
                Me.LayoutMdi(MdiLayout.TileVertical)
            ' Keys not listed above are switchboard commands copied into the menu by OnItemAdded;
            ' only those with a non-empty Parameter are acted on, and any failure while loading
            ' the object is swallowed.
            Case Else
                Try
                    If Not Parameter = String.Empty Then
                        Me.LoadObject(Parameter)
                    End If
                Catch
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' "Main" toggles the switchboard through the same property the menu uses, so both controls
    ''' stay in step.
    ''' </summary>
    Private Sub tbMain_ItemClick(ByVal Key As String, ByVal Parameter As String) Handles tbMain.ItemClick
        Select Case Key
            Case "Main"
                CType(Me, VelreLor.Windows.Forms.IWindowsAppManager).SwitchboardVisibility = _
                    Not CType(Me, VelreLor.Windows.Forms.IWindowsAppManager).SwitchboardVisibility
            Case "Quit"
                Me.Close()
        End Select
    End Sub

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim objFrmSplashScreen As New frmSplashScreen()
		Dim mi As MethodInfo
		objFrmSplashScreen.Show()
		' Update paints the splash at once, because the rest of Load blocks the message loop until
		' it finishes.
		objFrmSplashScreen.Update()
		' need to add extra error message box just in case the user see large messageboxes
		' behined the splash screen
		Try
			mobjAppSettings = WindowsAppSettings.GetSettings(Application.UserAppDataPath.Replace("\" & Application.ProductVersion, "") & AppConfigFile)
		Catch ex As Exception
			MsgBox(ex.Message)
			' An unreadable file is reported, and the defaults of a first run apply.
			mobjAppSettings = New WindowsAppSettings
		End Try
		Initializeapp(Me)
		With mobjAppSettings
			' Saved bounds are applied only when both width and height are non-zero, so first-run
			' settings keep the designer size.
			If Not (.Width = 0) And Not (.Height = 0) Then
				Me.Left = .Left
				Me.Top = .Top
				Me.Width = .Width
				Me.Height = .Height
			End If
        End With
		' Created before any form or business object can ask for it; CreateObjectEx and GetLookup
		' hand out this single instance.
		mobjLookupObject = New Lookup()

		Dim strPath As String = Path.GetDirectoryName(Application.ExecutablePath)
		' When Dir returns an empty string, the layout file comes from the folder GetDBDirectory
		' finds; if that search also fails, the path is just "\NorthWind_lay.xml".
		If Dir(strPath + "\NorthWind_lay.xml") <> String.Empty Then
            mobjLayout = CXLayoutFile.NewLayoutFile(strPath + "\NorthWind_lay.xml", Me)
		Else
            mobjLayout = CXLayoutFile.NewLayoutFile(GetDBDirectory + "\NorthWind_lay.xml", Me)
		End If
        mobjMenu = New MenuService(mnuMain, Me)
		mobjSB = New StatusbarService(sbMain)
        ' The toolbar is built in code on dock row 1, below the menu bar on row 0, and it must be
        ' added to menuManager before InitializeToolbarService runs.
        tbMain = New ToolbarEx("Standard", menuManager)
        tbMain.DockCol = 0
        tbMain.DockRow = 1
        tbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        tbMain.OptionsBar.Hidden = False
        menuManager.Bars.Add(tbMain)
        ToolbarHelper.InitializeToolbarService(Me, tbMain)
        ' A zero width means none was saved, so the designer width stays.
        If Me.mobjAppSettings.SwitchboardWidth <> 0 Then
            Me.DockableWindow1.Width = Me.mobjAppSettings.SwitchboardWidth
        End If
        ' These setters use mobjMenu, mobjSB and tbMain, so they must run after those services are
        ' created above.
        Me.SwitchboardVisibility = Me.mobjAppSettings.ShowSwitchboard
        Me.StatusbarVisibility = Me.mobjAppSettings.ShowStatusbar


        ' do this as the last step so the developer can control
        LogOn()
        ' A method named AfterFrmMainLoad is found by reflection through GetMethod and invoked
        ' only if it exists, after the user has logged on.
        mi = GetMethod(Me.GetType, "AfterFrmMainLoad")
        If Not mi Is Nothing Then
            mi.Invoke(Me, Nothing)
        End If
        ' Apply user customization
        With Me.mobjLayout
            ' The layout's icon and title are applied after the hook, so the layout title replaces
            ' any caption set there.
            If Not .ApplicationIcon Is Nothing Then
                Me.Icon = .ApplicationIcon
            End If
            Me.Text = .ApplicationTitle
        End With
        objFrmSplashScreen.Close()
        objFrmSplashScreen.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the current bounds and panel states into the settings loaded at startup and saves
    ''' them to the same path frmMain_Load read; a failure is reported and the close goes on,
    ''' because e.Cancel is never set.
    ''' </summary>
    Private Sub frmMain_Closing _
    (ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing

        Try
			Dim objSettings As WindowsAppSettings
            objSettings = Me.mobjAppSettings
            objSettings.Left = Me.Left
            objSettings.Top = Me.Top
            objSettings.Width = Me.Width
            objSettings.Height = Me.Height
            objSettings.SwitchboardWidth = Me.DockableWindow1.Width
            objSettings.ShowStatusbar = Me.StatusbarVisibility
            objSettings.ShowSwitchboard = Me.DockableWindow1.Visible
            WindowsAppSettings.SaveSettings(mobjAppSettings, Application.UserAppDataPath.Replace("\" & Application.ProductVersion, "") & AppConfigFile)
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "frmMain_Closing")
        End Try

    End Sub
    ''' <summary>
    ''' The child brought forward takes the toolbar: Mono raises no Activated on a child that
    ''' Activate (the switchboard, the Window menu) brings forward once focus has reached it.
    ''' </summary>
    Private Sub frmMain_MdiChildActivate _
    (ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.MdiChildActivate

        Dim objForm As CXBaseForm = TryCast(Me.ActiveMdiChild, CXBaseForm)
        If Not objForm Is Nothing AndAlso Not objForm.GetToolbarService Is Nothing Then objForm.GetToolbarService.StartService(objForm)

    End Sub
    ''' <summary>
    ''' Keeps the MDI client area sized to the dock window while it is resized; any exception from
    ''' the refresh is ignored.
    ''' </summary>
    Private Sub DockableWindow1_Resize _
    (ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles DockableWindow1.Resize

        Try
            Me.RefreshMdiClient()
        Catch
        End Try

    End Sub
	''' <summary>
	''' Objects listed in the layout reuse an open window for the same object type or open one
	''' according to their StartupMode. Custom switchboard items go to a CustomSwitchboardHandler
	''' found by reflection, and a name found in neither list does nothing.
	''' </summary>
	Private Sub LoadObject(ByVal strObjectName As String) Implements VelreLor.Windows.Forms.ISwitchboardHost.LoadObject
		Dim frm As CXWinFormBase
		Dim mdi As Form
		Dim intStartupMode As Integer
		Dim modOwner As CSLA.BusinessBase
		Dim colOwner As CSLA.BusinessCollectionBase
		Dim objType As Type
		Dim mi As MethodInfo
		Dim objParams() As Object

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		Try
			If mobjLayout.CXObjectLays.Contains(strObjectName) Then
				intStartupMode = mobjLayout.CXObjectLays.Item(strObjectName).StartupMode
				For Each mdi In Me.MdiChildren
					' Only forms derived from CXWinFormBase are compared, by the name of their
					' ObjectType; e.g. an open Customer window is brought forward instead of a
					' second one opening.
					If TypeInheritsFrom(mdi.GetType, GetType(CXWinFormBase)) Then
						If CType(mdi, CXWinFormBase).ObjectType.Name = strObjectName Then
                            mdi.Activate()
							' Exit Sub inside the Try still runs the Finally, so the cursor is
							' reset.
							Exit Sub
						End If
					End If
				Next

				Select Case intStartupMode
                    Case CXStartupMode.Collection
                        objType = CType(Me, IWindowsAppManager).TypeFromString(strObjectName)
                        ' Collection mode calls the type's static "New" plus type name factory,
                        ' then that object's static LoadListFromObj with the new owner and 1, and
                        ' opens a form on the resulting collection.
                        modOwner = CType(CallStaticMethod(objType, "New" & objType.Name), CSLA.BusinessBase)
                        colOwner = CType(CallStaticMethod(modOwner.GetType, "LoadListFromObj", modOwner, 1), CSLA.BusinessCollectionBase)
                        LoadForm(colOwner)
                    Case CXStartupMode.Listing
                        LoadForm(CType(Me, IWindowsAppManager).TypeFromString(strObjectName))
					Case CXStartupMode.spmPGBrowse
						frm = New frmObjectPropGrid()
						' The last argument is True only when the startup mode equals 1; a failed
						' Initialize closes the form instead of showing it.
						If frm.Initialize(CType(Me, IWindowsAppManager), CType(Me, IWindowsAppManager).TypeFromString(strObjectName), Nothing, intStartupMode = 1) Then
							frm.MdiParent = Me
							frm.Show()
						Else
							frm.Close()
						End If
					Case Else
						frm = New frmObjectList()
						If frm.Initialize(CType(Me, IWindowsAppManager), CType(Me, IWindowsAppManager).TypeFromString(strObjectName), Nothing, intStartupMode = 1) Then
							frm.MdiParent = Me
							frm.Show()
						Else
							frm.Close()
						End If
				End Select
			ElseIf GetLayout().CXSWItems.Contains(strObjectName) Then
				mi = GetMethod(Me.GetType, "CustomSwitchboardHandler")
				If mi Is Nothing Then
					MsgBox("Custom switchboard item:" + strObjectName + ", please provide your own implementation.")
				Else
					objParams = New Object() {strObjectName}
					mi.Invoke(Me, objParams)
				End If
			End If
		Finally
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub
	''' <summary>
	''' Each switchboard entry is copied into the menu with the same key and parent, so the command
	''' can also be chosen from the menu.
	''' </summary>
	Private Sub OnItemAdded(ByVal Key As String, ByVal Caption As String, ByVal Img As Object, ByVal ParentKey As String) Implements VelreLor.Windows.Forms.ISwitchboardHost.OnItemAdded
		Me.mobjMenu.CommandItemAdded(Key, Caption, Img, ParentKey)
	End Sub

	Private Sub OnItemCleared() Implements VelreLor.Windows.Forms.ISwitchboardHost.OnItemCleared
		Me.mobjMenu.CommandItemCleared()
	End Sub

	''' <summary>
	''' Left empty; LoadObject reaches it by reflection for switchboard items that are not business
	''' objects.
	''' </summary>
	Private Sub CustomSwitchboardHandler(ByVal Key As String)
	End Sub
	''' <summary>
	''' Invoked by reflection at the end of frmMain_Load, after the user has logged on.
	''' </summary>
	Private Sub AfterFrmMainLoad()
		' entry points always exist for developers to intercept
	End Sub
End Class
