Imports System.IO
Imports System.ComponentModel
Imports System.Reflection
Imports System.CodeDom
Imports System.Security
Imports System.Threading
Imports System.Security.Authentication
Imports System.Security.Principal

Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Forms.MdiHost
Imports VelreLor.Windows.Forms.Design
Imports VelreLor.Configuration


''' <summary>
''' Main MDI window that acts as the application manager for every child form. It owns the menu,
''' status bar and toolbar services, the lookup object and the layout file. It builds business
''' objects and their forms by name through reflection, and answers the switchboard tree when an
''' item is chosen. Most setup happens in frmMain_Load, and the order of steps there matters.
''' </summary>
Public Class frmMain
    Implements IWindowsAppManager, ISwitchboardHost

    ''' <summary>
    ''' Menu service built in frmMain_Load around mnuMain. It is declared WithEvents so that
    ''' MenuClicked receives its ItemClick events. It is Nothing until frmMain_Load runs, so the
    ''' visibility properties and LogMenuStatus must not be used before then.
    ''' </summary>
    Private WithEvents mobjMenu As MenuService


#Region " public methods defined in the interfaces, tobe implemented "
#Region " interface IWindowsAppManager"
    '**********************************************************
    '   AppSettings
    '**********************************************************

    Private mobjAppSettings As WindowsAppSettings
    ''' <summary>
    ''' Window and panel settings read from disk in frmMain_Load and written back in
    ''' frmMain_Closing. They are shared with child forms through the interface.
    ''' </summary>
    Public ReadOnly Property AppSettings() As WindowsAppSettings Implements IWindowsAppManager.AppSettings
        Get
            Return mobjAppSettings
        End Get
    End Property

    '**********************************************************
    '   TypeInheritsFrom
    '**********************************************************

    '   return true is TypeToCheck is (at least) the same type as
    '   param CheckAgainst
    Private Function TypeInheritsFrom(ByVal TypeToCheck As System.Type, ByVal CheckAgainst As System.Type) As Boolean
        ' Walks up the inheritance chain one BaseType at a time and compares each type for
        ' identity with CheckAgainst. For example, a form two levels below CXWinFormBase
        ' matches on the third step.
        Dim t As Type = TypeToCheck
        While Not t.BaseType Is Nothing
            If t Is CheckAgainst Then
                Return True
            End If
            t = t.BaseType
        End While
        Return False
    End Function
    ''' <summary>
    ''' Returns the full path of the nearest folder named UI, matched case-insensitively. The
    ''' search starts with the subfolders of the executable's own folder and moves up one parent
    ''' at a time. If no such folder is found it returns an empty string, so the caller's path
    ''' becomes just "\NorthWind_lay.xml".
    ''' </summary>
    Private Function GetDBDirectory() As String
        Const UIFolder As String = "UI"
        ' ExecutablePath is the path of the exe file, so Parent is the folder that holds it.
        ' For an exe in X:\App\bin\Debug with a sibling X:\App\UI, the search checks the
        ' subfolders of Debug, then bin, then App, and returns X:\App\UI.
        Dim executingDirectory As DirectoryInfo = New DirectoryInfo(Application.ExecutablePath).Parent
        Dim path As DirectoryInfo
        While Not (executingDirectory Is Nothing)
            For Each path In executingDirectory.GetDirectories
                If path.Name.ToUpper = UIFolder Then
                    Return path.FullName()
                End If
            Next
            executingDirectory = executingDirectory.Parent
        End While
        Return ""
    End Function

    '**********************************************************
    '   CloseMdi
    '**********************************************************

    Private Function CloseMdi(Optional ByVal blnCloseAll As Boolean = False) As Boolean

        ' With no child windows there is nothing to close, so it reports success at once.
        If Me.MdiChildren.GetLength(0) = 0 Then
            Return True
        End If
        Try
            If blnCloseAll Then
                Dim f As Form
                ' A child may cancel its own close, for example to keep unsaved edits. Success
                ' is therefore judged by counting the children that remain afterwards, not by
                ' the loop finishing.
                For Each f In Me.MdiChildren
                    f.Close()
                Next
                Return ((Me.MdiChildren.GetLength(0)) = 0)
            Else
                ' Closes only the active child. If the close throws, for instance when no
                ' child is active, the Catch reports False.
                Me.ActiveMdiChild.Close()
                Return True
            End If
        Catch
            Return False
        End Try

    End Function
    '**********************************************************
    '   LogUser
    '**********************************************************
    Private Sub LogOn()

        Dim objLogin As frmLogin

        ' The "Authentication" setting in the application config picks the sign-in mode. If
        ' the user cancels the login dialog, or the Windows identity is not authenticated, the
        ' method returns before the menu and switchboard are set up.
        Select Case ConfigurationSettings.AppSettings("Authentication")
            Case "VelreLor"
                objLogin = New frmLogin()
                Dim dlgResult As System.Windows.Forms.DialogResult = objLogin.ShowDialog
                objLogin.Dispose()
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    ' After a successful dialog the thread principal carries the signed-in
                    ' identity, and its name is shown through Status.
                    Status(Thread.CurrentPrincipal.Identity.Name, 1)
                Else
                    Exit Sub
                End If
            Case "Windows"

                If System.Security.Principal.WindowsIdentity.GetCurrent.IsAuthenticated Then
                    Status(WindowsIdentity.GetCurrent.Name, 1)
                Else
                    Exit Sub
                End If
        End Select
        ' The File menu switches to its signed-in state before the switchboard tree is filled.
        ' Filling the tree calls back into OnItemAdded, which adds matching menu commands.
        LogMenuStatus(True)
        SwitchboardHelper.InitializeSwitchboardService(Me, Me.tvSW, Me)
    End Sub

    '**********************************************************
    '   LogOff
    '**********************************************************
    Private Sub LogOff()
        ' Sign-off goes ahead only after every child window has closed. If any child refuses,
        ' the user stays signed in and the tree stays filled.
        If CloseMdi(True) Then
            Try
                ' Clearing the tree also raises OnItemCleared, which removes the menu commands
                ' that were added for the tree items.
                CType(Me.tvSW, ISwitchboardService).Clear()
                LogMenuStatus(False)
                ' Clearing the principal and the status text leaves the window in the same
                ' state as before LogOn.
                Thread.CurrentPrincipal = Nothing
                Status(String.Empty, 1)
            Catch ex As Exception
                ErrorMsg(ex, Me.GetType, "LogOff")
            End Try

        End If
    End Sub
    '**********************************************************
    '   Statusbar Visibility property
    '**********************************************************
    Private mobjSB As StatusbarService
    Public Property StatusbarVisibility() As Boolean Implements IWindowsAppManager.StatusbarVisibility
        Get
            Return mobjSB.Visible
        End Get
        Set(ByVal Value As Boolean)
            mobjSB.Visible = Value
            ' Menu event handling is paused while the check mark is set. The button then
            ' follows the status bar's state without the change being handled as a click,
            ' which MenuClicked would turn into a second toggle.
            Me.mobjMenu.StopEventHandler(True)
            Me.mobjMenu.ButtonPushed("mnuViewStatusBar") = Value
            Me.mobjMenu.StopEventHandler(False)
        End Set
    End Property
    '**********************************************************
    '   Switchboard Visibility property (synchronize with the 
    '   Dockable Window
    '**********************************************************
    Public Property SwitchboardVisibility() As Boolean Implements IWindowsAppManager.SwitchboardVisibility
        Get
            Return udMain.Panels(0).Visible
        End Get
        Set(ByVal Value As Boolean)
            ' Panel 0 of udMain is the docked panel that holds the switchboard tree. The menu
            ' item and the "Main" toolbar button are both kept in step with it, each with its
            ' own events paused.
            If Value = False Then
                udMain.Panels(0).Hide()
            Else
                udMain.Panels(0).Show()
            End If
            Me.mobjMenu.StopEventHandler(True)
            Me.mobjMenu.ButtonPushed("mnuViewCmdTree") = Value
            Me.mobjMenu.StopEventHandler(False)
            Me.tbMain.StopEventHandler(True)
            Me.tbMain.ButtonPushed("Main") = Value
            Me.tbMain.StopEventHandler(False)
        End Set
    End Property

    '**********************************************************
    '   Menu Service property
    '**********************************************************
    Public ReadOnly Property MenuService() As IMenuService Implements IWindowsAppManager.MenuService
        Get
            Return mobjMenu
        End Get
    End Property

    '**********************************************************
    '   StatusBar Service property
    '**********************************************************
    Public ReadOnly Property StatusBarService() As IStatusBarService Implements IWindowsAppManager.StatusBarService
        Get
            Return mobjSB
        End Get
    End Property

    '**********************************************************
    '   LoadResBMP
    '**********************************************************
    Dim mBMPResMgr As System.Resources.ResourceManager = _
       New Resources.ResourceManager("NorthWindUI.BmpImages", GetType(frmMain).Module.Assembly)
    ''' <summary>
    ''' Reads a bitmap from the NorthWindUI.BmpImages resources embedded in this assembly. No
    ''' fallback is applied here.
    ''' </summary>
    Public Function LoadResBMP(ByVal ResName As String) As Image Implements IWindowsAppManager.LoadResBMP
        Return mBMPResMgr.GetObject(ResName)
    End Function

    '**********************************************************
    '   LoadResIcon
    '**********************************************************
    Dim mIconResMgr As System.Resources.ResourceManager = _
       New Resources.ResourceManager("NorthWindUI.IconImages", GetType(frmMain).Module.Assembly)

    ''' <summary>
    ''' Reads an icon from the NorthWindUI.IconImages resources embedded in this assembly.
    ''' </summary>
    Public Function LoadResIcon(ByVal ResName As String) As System.Drawing.Icon Implements IWindowsAppManager.LoadResIcon
        Return mIconResMgr.GetObject(ResName)
    End Function

    '**********************************************************
    '   LoadResString
    '**********************************************************
    Dim mStringResMgr As System.Resources.ResourceManager = _
        New Resources.ResourceManager("NorthWindUI.StringTable", GetType(frmMain).Module.Assembly)
    ''' <summary>
    ''' If the lookup throws, the key itself is returned, so callers always have some text to
    ''' show.
    ''' </summary>
    Public Function LoadResString(ByVal ResName As String) As String Implements IWindowsAppManager.LoadResString
        Try
            Return mStringResMgr.GetObject(ResName)
        Catch
            Return ResName
        End Try
    End Function

    '**********************************************************
    '   LoadResStringFromLib
    '**********************************************************
    Public Function LoadResStringFromLib(ByVal resName As String) As String Implements IWindowsAppManager.LoadResStringFromLib
        Try
            ' Same fallback as LoadResString, but the text comes from the business library's
            ' resource manager.
            Return NorthWind.LibResourceManager.GetString(resName)
        Catch
            Return resName
        End Try
    End Function

    '**********************************************************
    '   CallPromptForm
    '**********************************************************

    Public Function CallPromptForm(ByVal ObjectName As String, ByVal BoundProperty As String, ByVal ReplaceProperty As String, ByVal SearchProperty As String, ByVal TopLeft As System.Drawing.Point, ByVal BottomRight As System.Drawing.Point, ByRef vntReturn() As Object, ByVal _filters As Filters.CXFilters) As Boolean Implements IWindowsAppManager.CallPromptForm
        ' Shows a modal picker over ObjectName with the given filters and screen bounds, and
        ' fills vntReturn from the chosen item. The caller must supply an array with at least
        ' three elements.
        Dim f As New frmObjectModal
        Try
            With f
                .Initialize(Me, ObjectName, BoundProperty, ReplaceProperty, TopLeft, BottomRight, vntReturn, _filters)
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'Assign values to return variants
                    vntReturn(0) = ReflectionHelper.GetPropertyValue(.Current, BoundProperty)
                    vntReturn(1) = ReflectionHelper.GetPropertyValue(.Current, ReplaceProperty)
                    'Assign Search property assignments
                    If SearchProperty = String.Empty OrElse (SearchProperty.ToLower = BoundProperty.ToLower) Then
                        vntReturn(2) = vntReturn(0)
                    Else
                        vntReturn(2) = ReflectionHelper.GetPropertyValue(.Current, SearchProperty)
                    End If
                    Return True
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            ' After an error is reported, the function ends without a Return, so VB gives the
            ' caller False.
            ErrorMsg(ex, Me.GetType, "CallPromptForm")
        Finally
            f.Dispose()
        End Try

    End Function

    '**********************************************************
    '   GetLookup
    '**********************************************************
    Private mobjLookupObject As NorthWind.BusinessObject.Lookup
    Public Function GetLookup() As Object Implements IWindowsAppManager.GetLookup
        Return mobjLookupObject
    End Function

    '**********************************************************
    '   GetLayout
    '**********************************************************
    Private mobjLayout As CXLayoutFile
    Public Function GetLayout() As CXLayoutFile Implements IApplicationManager.GetLayout
        Return mobjLayout
    End Function

    '**********************************************************
    '   TypeFromString
    '**********************************************************
    Public Function TypeFromString(ByVal ObjectName As String) As System.Type Implements IWindowsAppManager.TypeFromString
        ' Business types are resolved in the namespace and assembly of the Lookup class. For
        ' example, "Customer" becomes that namespace plus ".Customer". Assembly.GetType
        ' returns Nothing when no such type exists.
        Dim t As Type = GetType(NorthWind.BusinessObject.Lookup)
        Dim tname As String = t.Namespace & "." & ObjectName
        Return t.Assembly().GetType(tname)
    End Function

    '**********************************************************
    '   CreateObjectEx
    '**********************************************************
    Public Function CreateObjectEx(ByVal ObjectName As String) As Object Implements IWindowsAppManager.CreateObjectEx
        Dim t As Type = Me.TypeFromString(ObjectName)
        ' Passing True allows a non-public constructor. That lets the object be created
        ' directly even when its class only exposes static factory methods.
        Dim o As Object = Activator.CreateInstance(t, True)
        Try
            ' Only objects that convert to BusinessBaseDerived get the shared lookup object.
            ' For any other type the cast fails, the error is swallowed, and the object is
            ' returned without it.
            CType(o, BusinessBaseDerived).LookupObject = mobjLookupObject
        Catch
        End Try
        Return o
    End Function
    ''' <summary>
    ''' Opens the form named "NorthWindUI.frm" plus the business type name. param may be either
    ''' a loaded business collection or a Type. Dialog forms are shown modally and always return
    ''' Nothing. Other forms become MDI children and are returned. If setup fails or an error
    ''' occurs, Nothing is returned.
    ''' </summary>
    Public Function LoadForm(ByVal param As Object, _
                              Optional ByVal intPos As Integer = 0, _
                              Optional ByVal filters As CXFilters = Nothing, _
                              Optional ByVal GridCaller As RefreshCaller = Nothing, _
                              Optional ByVal DataFormType As CXDataForm.CXDataFormType = CXDataForm.CXDataFormType.Datasheet, _
                              Optional ByVal ParentDataForm As CXWinFormBase = Nothing, _
                              Optional ByVal ChildAddNewMode As Boolean = False) As CXWinFormBase Implements IWindowsAppManager.LoadForm

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim selfAssembly As System.Reflection.Assembly = GetType(frmMain).Module.Assembly()
        Try
            Dim objForm As CXDataForm
            If TypeOf param Is CSLA.BusinessCollectionBase Then
                ' The layout marks some types as lookup-only. Those types may only be reached
                ' through a picker, so no form is opened for them.
                If mobjLayout.CXObjectLays(CType(param, BusinessCollectionBaseDerived).BusinessType.Name).UIType = UITypeEnum.LookupObject Then  'Lookup object is forbidden from direct start
                    Return Nothing
                End If
                ' For a collection of Customer objects this creates NorthWindUI.frmCustomer.
                ' The form is bound to the given collection, and intPos picks its starting
                ' row.
                objForm = selfAssembly.CreateInstance("NorthWindUI.frm" & CType(param, BusinessCollectionBaseDerived).BusinessType.Name)
                objForm.DataFormType = DataFormType
                objForm.ParentDataForm = ParentDataForm
                ' If Initialize returns False, the half-built form is closed and Nothing is
                ' returned, so callers never receive an uninitialized form.
                If Not objForm.Initialize(Me, CType(param, CSLA.BusinessCollectionBase), filters, intPos) Then
                    Call objForm.Close()
                    Return Nothing
                End If
            Else
                If mobjLayout.CXObjectLays(CType(param, Type).Name).UIType = UITypeEnum.LookupObject Then  'Lookup object is forbidden from direct start
                    Return Nothing
                End If
                objForm = selfAssembly.CreateInstance("NorthWindUI.frm" & CType(param, Type).Name)
                objForm.DataFormType = DataFormType
                objForm.ParentDataForm = ParentDataForm
                ' When only a Type is given, the form is initialized without data and False is
                ' passed as the last argument. This differs from the collection path, which
                ' passes the row position.
                If Not objForm.Initialize(Me, CType(param, Type), filters, False) Then
                    Call objForm.Close()
                    Return Nothing
                End If
            End If
            ' Sets up the child form's dirty and saved status. ChildAddNewMode is passed
            ' through from the caller.
            objForm.InitChildFormDirtySavedStatus(ChildAddNewMode)
            If Not ParentDataForm Is Nothing Then
                ' A child opened from a parent form starts in the same mode as its parent:
                ' Edit when the parent is editable, Browse otherwise.
                If ParentDataForm.Editable Then
                    CType(objForm, IToolbarHost).InvokeToolAction("Edit", True, Nothing)
                Else
                    CType(objForm, IToolbarHost).InvokeToolAction("Browse", True, Nothing)
                End If
            End If
            ' Dialog forms are always opened editable. The refresh delegate runs only when the
            ' dialog closes with OK, so cancelling leaves the caller's grid as it was.
            If TypeOf objForm Is CXDialogForm Then
                CType(objForm, CXDataForm).Editable = True
                If CType(objForm, CXDialogForm).ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not GridCaller Is Nothing Then
                        GridCaller.Invoke()
                    End If
                End If
                If Not ParentDataForm Is Nothing Then
                    ' The modal dialog ran its own toolbar service. Restarting the parent's
                    ' service hands the toolbar back to the parent form.
                    If Not ParentDataForm.GetToolbarService Is Nothing Then
                        ParentDataForm.GetToolbarService.StartService(CType(ParentDataForm, IToolbarHost))
                    End If
                End If
                ' A modal form is not disposed when it closes, so it is disposed here. Nothing
                ' is returned because the form can no longer be used.
                objForm.Dispose()
                Return Nothing
            Else
                objForm.MdiParent = Me
                ' For MDI children the refresh delegate is stored on the form, so the form can
                ' ask its caller to reload later.
                objForm.Caller = GridCaller
                objForm.Show()
                Return objForm
            End If
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "LoadForm")
        Finally
            ' The wait cursor is reset on every path, including early returns and errors.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Function


    '**********************************************************
    '   IsRootDelegate
    '**********************************************************
    Public ReadOnly Property IsRootDelegate() As IsRootControl Implements IWindowsAppManager.IsRootDelegate
        Get
            ' Hands out a delegate bound to mControlHelper's IsRootControl.
            Return AddressOf mControlHelper.IsRootControl
        End Get
    End Property

    '**********************************************************
    '   PrintService
    '**********************************************************
    Public ReadOnly Property PrintService() As IPrintService Implements IWindowsAppManager.PrintService
        Get
            ' This property always returns Nothing, so callers must handle a missing print
            ' service.
            Return Nothing  '   2.0 not available in 1.1
        End Get
    End Property

    Public ReadOnly Property ToolbarService() As IToolbarService Implements IWindowsAppManager.ToolbarService
        Get
            Return tbMain
        End Get
    End Property

#End Region
#End Region

    ''' <summary>
    ''' Only one of Login and Log Off is visible at a time. Change Password is offered only
    ''' while signed in.
    ''' </summary>
    Private Sub LogMenuStatus(ByVal Logoned As Boolean)
        If Logoned Then
            Me.mobjMenu.ButtonVisibility("mnuFileLogin") = False
            Me.mobjMenu.ButtonVisibility("mnuFileChangePwd") = True
            Me.mobjMenu.ButtonVisibility("mnuFileLogOff") = True
        Else
            Me.mobjMenu.ButtonVisibility("mnuFileLogin") = True
            Me.mobjMenu.ButtonVisibility("mnuFileChangePwd") = False
            Me.mobjMenu.ButtonVisibility("mnuFileLogOff") = False
        End If
    End Sub


#Region "Declarations"
    ''' <summary>
    ''' File name added to the per-user settings folder in frmMain_Load and frmMain_Closing.
    ''' </summary>
    Private Const AppConfigFile As String = "\NorthWindApp.config"
#End Region

    ''' <summary>
    ''' Fixed menu keys are handled here. The Close item closes only the active child, and the
    ''' Close All item closes all of them.
    ''' </summary>
    Private Sub MenuClicked(ByVal Key As String, ByVal Parameter As String) Handles mobjMenu.ItemClick
        Select Case Key
            Case "mnuFileLogin"
                Me.LogOn()
            Case "mnuFileLogOff"
                Me.LogOff()
            Case "mnuFileChangePwd"
                Dim f As frmChangePwd
                f = New frmChangePwd
                f.ShowDialog()
                f.Dispose()
            Case "mnuFileClose"
                CloseMdi()
            Case "mnuFileCloseAll"
                CloseMdi(True)
            Case "mnuFileExit"
                Application.Exit()
            Case "mnuHelpAbout"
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
            Case Else
                Try
                    ' Any other key that carries a Parameter is sent to tvSW_LoadObject.
                    ' Errors from it are discarded, and keys with an empty Parameter are
                    ' ignored.
                    If Parameter <> String.Empty Then
                        Me.tvSW_LoadObject(Parameter)
                    End If
                Catch
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' The toolbar's "Main" button toggles the switchboard the same way as the View menu item.
    ''' </summary>
    Private Sub tbMain_ItemClick(ByVal Key As String, ByVal Parameter As String) Handles tbMain.ItemClick
        Select Case Key
            Case "Main"
                Me.SwitchboardVisibility = Not Me.SwitchboardVisibility
            Case "Quit"
                Application.Exit()
        End Select
    End Sub


    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The splash screen is shown and painted right away, because the rest of the load runs
        ' on the UI thread before the message loop can redraw it.
        Dim frm As New frmSplashScreen
        With frm
            .Show()
            .Update()
        End With

        '****** Retrieve position information from disk ****

        Try
            mobjAppSettings = WindowsAppSettings.GetSettings(Application.UserAppDataPath.Replace("\" & Application.ProductVersion, "") & AppConfigFile)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' An unreadable file is reported, and the defaults of a first run apply.
            mobjAppSettings = New WindowsAppSettings
        End Try

        '**** Global Application Initialization ****
        InitializeApp(Me)

        With mobjAppSettings
            ' Saved bounds are applied only when both the width and the height are non-zero.
            ' On a first run, with nothing saved, the designer size is kept.
            If Not .Width = 0 And Not .Height = 0 Then
                Me.Left = .Left
                Me.Top = .Top
                Me.Width = .Width
                Me.Height = .Height
            End If
        End With
        '******** Initialize ******************************
        Me.mobjLookupObject = New NorthWind.BusinessObject.Lookup

        Dim strExecDirectory As String = Path.GetDirectoryName(Application.ExecutablePath)
        ' Picks where the layout XML is loaded from. If Dir returns a non-empty string for the
        ' layout file in the executable's folder, the file is read from that folder. Otherwise
        ' it is read from the UI folder found by GetDBDirectory.
        If Dir(strExecDirectory & "\NorthWind_lay.xml") <> String.Empty Then
            Me.mobjLayout = CXLayoutFile.NewLayoutFile(strExecDirectory & "\NorthWind_lay.xml", Me)
        Else
            Me.mobjLayout = CXLayoutFile.NewLayoutFile(GetDBDirectory() & "\NorthWind_lay.xml", Me)
        End If

        ' The menu service must exist before SwitchboardVisibility, StatusbarVisibility and
        ' LogOn below, because all three write to it.
        Me.mobjMenu = New MenuService(Me.mnuMain, Me)

        '*** Setup Status Line ****
        Me.mobjSB = New StatusbarService(Me.sbMain)

        '*** Setup Toolbar ***
        Me.tbMain = New ToolbarEx("Standard")

        ' The new toolbar is registered with the command manager before the toolbar service is
        ' set up for it.
        Me.jsMain.CommandBars.Add(Me.tbMain)

        ToolbarHelper.InitializeToolbarService(Me, Me.tbMain)

        ' A stored switchboard width that is still its default value is not applied, so the
        ' designer width is kept.
        If Not mobjAppSettings.SwitchboardWidth = Nothing Then
            Me.udMain.Panels(0).Width = mobjAppSettings.SwitchboardWidth
        End If
        '**** Global Menu, Toolbar Management Initialization ****
        Me.SwitchboardVisibility = mobjAppSettings.ShowSwitchboard
        Me.StatusbarVisibility = mobjAppSettings.ShowStatusbar

        ' Sign-in runs only after the menu, toolbar and panels are ready. LogOn fills the
        ' switchboard tree and changes menu items.
        Me.LogOn()
        Dim mi As System.Reflection.MethodInfo
        ' The post-load hook is looked up by name. Code placed in AfterFrmMainLoad runs after
        ' sign-in, and if no such method is found nothing is called.
        mi = ReflectionHelper.GetMethod(Me.GetType, "AfterFrmMainLoad")
        If Not mi Is Nothing Then
            mi.Invoke(Me, Nothing)
        End If

        'Load layout file
        With Me.mobjLayout
            'Icon
            If Not .ApplicationIcon Is Nothing Then
                ' The icon and title come from the layout file and replace the designer
                ' defaults. The icon is kept when the layout has none.
                Me.Icon = .ApplicationIcon
            End If
            'Title
            Me.Text = .ApplicationTitle
        End With

        ' The splash screen is closed and disposed only after the whole load has finished.
        frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the window bounds, the switchboard width and the visibility of both panels to the
    ''' same per-user file that frmMain_Load reads. A save failure is reported but does not stop
    ''' the window from closing.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '**** Save screen coordinate to disk ****
        Try
            With mobjAppSettings
                .Left = Me.Left
                .Top = Me.Top
                .Width = Me.Width
                .Height = Me.Height
                .SwitchboardWidth = Me.udMain.Panels(0).Width
                .ShowStatusbar = Me.StatusbarVisibility
                ' Switchboard visibility is read straight from the dock panel, which is the
                ' same source the SwitchboardVisibility property uses.
                .ShowSwitchboard = Me.udMain.Panels(0).Visible

                WindowsAppSettings.SaveSettings(mobjAppSettings, Application.UserAppDataPath.Replace("\" & Application.ProductVersion, "") & AppConfigFile)
            End With
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "frmMain_Closing")
        End Try

    End Sub


#Region "ISwitchboardHost"
    '**********************************************************
    '   LoadObject
    '**********************************************************
    Private Sub LoadObject(ByVal strObjectName As String) Implements ISwitchboardHost.LoadObject
        ' Called by the switchboard when the user picks an item. Business objects listed in
        ' the layout are opened according to their startup mode. Other switchboard items go to
        ' CustomSwitchboardHandler.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            If Me.mobjLayout.CXObjectLays.Contains(strObjectName) Then
                Dim intLoadMode As CXStartupMode = Me.mobjLayout.CXObjectLays(strObjectName).StartupMode

                ' If a form for this business type is already open, it is brought to the front
                ' instead of opening a second copy.
                For Each TempForm As Form In Me.MdiChildren
                    ' Only children derived from CXWinFormBase have an ObjectType to compare,
                    ' so other MDI children are skipped.
                    If Me.TypeInheritsFrom(TempForm.GetType, GetType(CXWinFormBase)) Then
                        Dim tmpBaseForm As CXWinFormBase = TempForm
                        If tmpBaseForm.ObjectType.Name = strObjectName Then
                            TempForm.Select()
                            Exit Sub
                        End If
                    End If
                Next

                Select Case intLoadMode
                    Case CXStartupMode.AddNew
                        Dim BusType As Type = Me.TypeFromString(strObjectName)
                        ' AddNew mode calls the type's static factory, named "New" plus the
                        ' type name (for example NewCustomer). It then wraps the new object in
                        ' a list through LoadListFromObj, passing 1. The result opens through
                        ' LoadForm's collection path.
                        Dim LoadBiz As CSLA.BusinessBase = ReflectionHelper.CallStaticMethod(BusType, String.Concat("New", BusType.Name))
                        Dim BizList As CSLA.BusinessCollectionBase = ReflectionHelper.CallStaticMethod(LoadBiz.GetType, "LoadListFromObj", LoadBiz, 1)
                        Me.LoadForm(BizList)
                    Case CXStartupMode.FirstItem
                        ' FirstItem mode passes the Type itself, so LoadForm uses its Type
                        ' path.
                        Me.LoadForm(Me.TypeFromString(strObjectName))
                    Case CXStartupMode.Form
                        ' Form mode opens a property grid for the type as an MDI child. If
                        ' Initialize fails, the grid is closed instead.
                        Dim objForm As New frmObjectPropGrid
                        If objForm.Initialize(Me, Me.TypeFromString(strObjectName), Nothing, intLoadMode = CXStartupMode.NewForm) Then
                            objForm.MdiParent = Me
                            objForm.Show()
                        Else
                            objForm.Close()
                        End If
                    Case Else
                        ' Any other startup mode opens the generic list form, with the same
                        ' close-on-failure handling as the property grid.
                        Dim objForm As New frmObjectList
                        If objForm.Initialize(Me, Me.TypeFromString(strObjectName), Nothing, intLoadMode = CXStartupMode.NewForm) Then
                            objForm.MdiParent = Me
                            objForm.Show()
                        Else
                            objForm.Close()
                        End If
                End Select
            Else
                ' A switchboard entry that is not a business object must have its own handler.
                ' CustomSwitchboardHandler is found by reflection and called with the key.
                If GetLayout().CXSWItems.Contains(strObjectName) Then
                    Dim SwitchboardHandlerMethod As MethodInfo = ReflectionHelper.GetMethod(Me.GetType, "CustomSwitchboardHandler")
                    If SwitchboardHandlerMethod Is Nothing Then
                        ' With no handler found, the user is told that the item has no
                        ' implementation.
                        MsgBox("Custom switchboard item:" & strObjectName & ", please provide your own implementation.")
                    Else
                        Dim param(0) As Object
                        param(0) = strObjectName
                        SwitchboardHandlerMethod.Invoke(Me, param)
                    End If
                End If
            End If

        Finally
            ' The cursor is reset even when a factory call or handler throws. The exception
            ' itself still reaches the caller.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    '**********************************************************
    '   OnItemAdded
    '**********************************************************
    Private Sub OnItemAdded(ByVal Key As String, ByVal Caption As String, ByVal Img As Object, ByVal ParentKey As String) Implements ISwitchboardHost.OnItemAdded
        ' Each item added to the switchboard tree is repeated as a menu command, keeping its
        ' key, caption, image and parent.
        Me.mobjMenu.CommandItemAdded(Key, Caption, Img, ParentKey)
    End Sub

    '**********************************************************
    '   OnItemCleared
    '**********************************************************
    Private Sub OnItemCleared() Implements ISwitchboardHost.OnItemCleared
        ' Removes every menu command that OnItemAdded created, keeping the menu in step with a
        ' cleared tree.
        Me.mobjMenu.CommandItemCleared()
    End Sub

#End Region

    ''' <summary>
    ''' Returns True to the base MDI host's NoMdiBackgroundDrawing setting.
    ''' </summary>
    Protected Overrides ReadOnly Property NoMdiBackgroundDrawing() As Boolean
        Get
            Return True
        End Get
    End Property


    '**********************************************
    ' Custom Switchboard Handler
    '**********************************************
    Private Sub CustomSwitchboardHandler(ByVal Key As String)

    End Sub

    ''' <summary>
    ''' Runs once at the end of frmMain_Load, after sign-in and before the layout's icon and
    ''' title are applied.
    ''' </summary>
    Private Sub AfterFrmMainLoad()

    End Sub

End Class
