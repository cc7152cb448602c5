' Stub IWindowsAppManager for the Windows form tests. Its constructor loads one fixed layout file,
' passes itself along to the layout reader, and keeps the result, which GetLayout returns
' unchanged. Resource string lookups echo the key back. Every other member returns Nothing or
' False, so only code that needs no services, forms, lookups or types can run against it.
' DesignAppManager derives from it and re-implements the interface to supply its own toolbar and
' root test.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Forms

''' <summary>
''' The application as the search form sees it: it hands out the layout read from
''' TestData/shipper_lay.xml and answers resource keys with the key itself.
''' </summary>
Public Class TestAppManager
    Implements IWindowsAppManager

    ''' <summary>
    ''' Read once per instance in the constructor, so each New TestAppManager parses the file again.
    ''' </summary>
    Private ReadOnly mLayout As CXLayoutFile

    Public Sub New()
        Dim folder = Path.GetDirectoryName(GetType(TestAppManager).Assembly.Location)
        ' Me is the second argument, so this manager is handed to the layout reader during the
        ' load.
        mLayout = CXLayoutFile.NewLayoutFile(Path.Combine(folder, "TestData", "shipper_lay.xml"), Me)
    End Sub

    ''' <summary>
    ''' Returns the same loaded instance on every call, so a change one caller makes to it is seen
    ''' by the next caller through this manager.
    ''' </summary>
    Public Function GetLayout() As CXLayoutFile Implements IApplicationManager.GetLayout
        Return mLayout
    End Function

    ''' <summary>
    ''' Returning the key means a lookup never yields Nothing, and tests can match shown text
    ''' against the keys themselves.
    ''' </summary>
    Public Function LoadResString(ByVal resName As String) As String Implements IResourceReader.LoadResString
        Return resName
    End Function

    Public Function LoadResStringFromLib(ByVal resName As String) As String Implements IResourceReader.LoadResStringFromLib
        Return resName
    End Function

    ''' <summary>
    ''' No icons or bitmaps are supplied. Callers always get Nothing.
    ''' </summary>
    Public Function LoadResIcon(ByVal ResName As String) As Icon Implements IResourceReader.LoadResIcon
        Return Nothing
    End Function

    Public Function LoadResBMP(ByVal ResName As String) As Image Implements IResourceReader.LoadResBMP
        Return Nothing
    End Function

    ''' <summary>
    ''' No business object can be created through this manager.
    ''' </summary>
    Public Function CreateObjectEx(ByVal ObjectName As String) As Object Implements IApplicationManager.CreateObjectEx
        Return Nothing
    End Function

    Public Function GetLookup() As Object Implements IApplicationManager.GetLookup
        Return Nothing
    End Function

    Public Function TypeFromString(ByVal ObjectName As String) As Type Implements IWindowsAppManager.TypeFromString
        Return Nothing
    End Function

    ''' <summary>
    ''' No form is ever opened. Every caller gets Nothing back whatever the arguments.
    ''' </summary>
    Public Function LoadForm(ByVal param As Object, Optional ByVal intPos As Integer = 0, Optional ByVal filters As CXFilters = Nothing, Optional ByVal GridCaller As RefreshCaller = Nothing, Optional ByVal DataFormType As CXDataForm.CXDataFormType = CXDataForm.CXDataFormType.cdfStandalone, Optional ByVal ParentDataForm As CXWinFormBase = Nothing, Optional ByVal ChildAddNewMode As Boolean = False) As CXWinFormBase Implements IWindowsAppManager.LoadForm
        Return Nothing
    End Function

    ''' <summary>
    ''' Always reports that nothing was picked, and leaves vntReturn as the caller passed it.
    ''' </summary>
    Public Function CallPromptForm(ByVal ObjectName As String, ByVal BoundProperty As String, ByVal ReplaceProperty As String, ByVal SearchProperty As String, ByVal TopLeft As Point, ByVal BottomRight As Point, ByRef vntReturn() As Object, ByVal _filters As CXFilters) As Boolean Implements IWindowsAppManager.CallPromptForm
        Return False
    End Function

    Public ReadOnly Property AppSettings() As WindowsAppSettings Implements IWindowsAppManager.AppSettings
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property IsRootDelegate() As VelreLor.Windows.Forms.Design.IsRootControl Implements IWindowsAppManager.IsRootDelegate
        Get
            ' Nothing here means no root test. DesignAppManager re-implements this member with one
            ' that excludes Form.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ToolbarService() As IToolbarService Implements IWindowsAppManager.ToolbarService
        Get
            ' Nothing here. DesignAppManager re-implements this member to hand out its test
            ' toolbar.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property PrintService() As IPrintService Implements IWindowsAppManager.PrintService
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property MenuService() As IMenuService Implements IWindowsAppManager.MenuService
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property StatusBarService() As IStatusBarService Implements IWindowsAppManager.StatusBarService
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Auto-properties that only keep the last value set. They start as False.
    ''' </summary>
    Public Property StatusbarVisibility() As Boolean Implements IWindowsAppManager.StatusbarVisibility
    Public Property SwitchboardVisibility() As Boolean Implements IWindowsAppManager.SwitchboardVisibility
End Class
