Imports VelreLor.BusinessObject.Filters
Imports System.Windows.Forms
Imports VelreLor.UserInterface.Layout

Namespace Forms
    ''' <summary>
    ''' Extends IApplicationManager with form loading, prompt lookups and read-only access to the
    ''' toolbar, menu, print and status-bar services.
    ''' </summary>
    Public Interface IWindowsAppManager
        Inherits IApplicationManager

        Function TypeFromString(ByVal ObjectName As String) As Type

        ''' <summary>
        ''' If the optional arguments are left out, you get a standalone data form at position 0
        ''' with no filters, no refresh caller, no parent form and ChildAddNewMode off.
        ''' </summary>
        Function LoadForm(ByVal param As Object, Optional ByVal intPos As Integer = 0, _
                          Optional ByVal filters As CXFilters = Nothing, Optional ByVal GridCaller As RefreshCaller = Nothing, _
                          Optional ByVal DataFormType As CXDataForm.CXDataFormType = CXDataForm.CXDataFormType.cdfStandalone, _
                          Optional ByVal ParentDataForm As CXWinFormBase = Nothing, Optional ByVal ChildAddNewMode As Boolean = False) As CXWinFormBase

        ''' <summary>
        ''' The selected values come back through vntReturn, which is passed ByRef. The lookup area
        ''' is given as two corner points. _filters has no default value, so a caller that wants no
        ''' filtering must pass Nothing explicitly.
        ''' </summary>
        Function CallPromptForm(ByVal ObjectName As String, _
                                ByVal BoundProperty As String, ByVal ReplaceProperty As String, ByVal SearchProperty As String, _
                                ByVal TopLeft As Point, ByVal BottomRight As Point, ByRef vntReturn() As Object, _
                                ByVal _filters As CXFilters) As Boolean
        ReadOnly Property AppSettings() As WindowsAppSettings

        'Design
        ReadOnly Property IsRootDelegate() As VelreLor.Windows.Forms.Design.IsRootControl

        'Toolbar
        ReadOnly Property ToolbarService() As IToolbarService

        'PrintService
        ReadOnly Property PrintService() As IPrintService
        'Menu
        ReadOnly Property MenuService() As IMenuService

        'StatusBar
        ReadOnly Property StatusBarService() As IStatusBarService

        ''' <summary>
        ''' Unlike the service properties above, these two visibility flags can be both read and
        ''' set.
        ''' </summary>
        Property StatusbarVisibility() As Boolean

        Property SwitchboardVisibility() As Boolean


    End Interface
End Namespace
