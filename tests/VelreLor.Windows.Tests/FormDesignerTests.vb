Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Forms.Design
Imports Xunit

Public Class FormDesignerTests

    ''' <summary>
    ''' A toolbar as the designer meets it: StartService hands it the active form, and Click passes a
    ''' key to that form the way the main window's toolbar does.
    ''' </summary>
    Private Class Toolbar
        Implements IToolbarService

        Public Host As IToolbarHost
        Private ReadOnly mEnabled As New Hashtable

        Public Event ItemClick(ByVal Key As String, ByVal Parameter As String) Implements IMenuBaseService.ItemClick

        Public Sub StartService(ByVal objToolbarHost As IToolbarHost) Implements IToolbarService.StartService
            If objToolbarHost Is Nothing Then Return
            Host = objToolbarHost
            Host.OnServiceStarted()
            Host.UpdateDirtyStatus()
        End Sub

        Public Sub Click(ByVal key As String)
            If Host.BeforeInvokeToolAction(key) Then Host.InvokeToolAction(key)
        End Sub

        Public Property ButtonEnabled(ByVal ToolKey As String) As Boolean Implements IMenuBaseService.ButtonEnabled
            Get
                Return CBool(mEnabled(ToolKey))
            End Get
            Set(ByVal value As Boolean)
                mEnabled(ToolKey) = value
            End Set
        End Property

        Default Public Property ButtonVisibility(ByVal ToolKey As String) As Boolean Implements IMenuBaseService.ButtonVisibility
            Get
                Return True
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property
        Public Property ButtonPushed(ByVal ToolKey As String) As Boolean Implements IMenuBaseService.ButtonPushed
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property
        Public Sub StopEventHandler(ByVal blnStop As Boolean) Implements IMenuBaseService.StopEventHandler
        End Sub
        Public Sub AddButton(ByVal ToolKey As String, Optional ByVal ToolText As String = Nothing, Optional ByVal ToolIcon As Object = Nothing, Optional ByVal ToolTip As String = Nothing, Optional ByVal InsertBefore As Object = Nothing, Optional ByVal BeginGroup As Boolean = False, Optional ByVal IsMainMenu As Boolean = False, Optional ByVal ToolType As Integer = 0, Optional ByVal ToolGroup As String = Nothing, Optional ByVal ToolState As Integer = 0, Optional ByVal ToolVisible As Boolean = True) Implements IToolbarService.AddButton
        End Sub
        Public Sub RemoveButton(ByVal ToolKey As String) Implements IToolbarService.RemoveButton
        End Sub
        Public Sub BeforeInitialization(ByVal ImageSize As Size, ByVal UseLargeImage As Boolean) Implements IToolbarService.BeforeInitialization
        End Sub
        Public Sub AfterInitialization() Implements IToolbarService.AfterInitialization
        End Sub
    End Class

    ''' <summary>
    ''' The application with a toolbar, and the designer's root test: only the form's children are
    ''' laid out one by one.
    ''' </summary>
    Private Class DesignAppManager
        Inherits TestAppManager
        Implements IWindowsAppManager

        Public ReadOnly Toolbar As New Toolbar

        Public ReadOnly Property IsRoot() As IsRootControl Implements IWindowsAppManager.IsRootDelegate
            Get
                Return Function(ctl) Not TypeOf ctl Is Form
            End Get
        End Property

        Public ReadOnly Property Toolbars() As IToolbarService Implements IWindowsAppManager.ToolbarService
            Get
                Return Toolbar
            End Get
        End Property
    End Class

    Private Shared Function NewForm() As Form
        Dim frm As New Form With {.Name = "frmLayoutTest", .Text = "Layout test", .Size = New Size(400, 300)}
        frm.Controls.Add(New TextBox With {.Name = "txtName", .Location = New Point(10, 10), .Size = New Size(100, 20)})
        frm.Controls.Add(New TextBox With {.Name = "txtNotes", .Location = New Point(10, 40), .Size = New Size(100, 20)})
        Return frm
    End Function

    Private Shared Function Find(ByVal parent As Control, ByVal name As String) As Control
        For Each c As Control In parent.Controls
            If c.Name = name AndAlso Not c.Site Is Nothing Then Return c
            Dim inner As Control = Find(c, name)
            If Not inner Is Nothing Then Return inner
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub SavedLayoutIsAppliedByLoadLayout()
        ' The layout folder and the saved categories come from the test's config file.
        Dim file = Path.Combine(VelreLor.Configuration.ConfigurationSettings.AppSettings("FormLayoutFolder"), "frmLayoutTest.layx")
        If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        Dim app As New DesignAppManager
        Using main As New Form With {.IsMdiContainer = True}, src = NewForm(), designer As New FormDesigner
            main.Show()
            src.Show()
            ' As the Design button does: the designer is shown as a child of the main window.
            designer.ShowDesign(src, app)
            designer.MdiParent = main
            designer.Show()
            Application.DoEvents()

            ' Move one field and widen the other in the designer's copy, then press Save and Close.
            Dim name = Find(designer, "txtName"), notes = Find(designer, "txtNotes")
            TypeDescriptor.GetProperties(name)("Location").SetValue(name, New Point(150, 90))
            TypeDescriptor.GetProperties(notes)("Size").SetValue(notes, New Size(220, 20))
            Assert.Same(designer, app.Toolbar.Host)
            Assert.True(app.Toolbar.ButtonEnabled("Save"))
            app.Toolbar.Click("Save")
            app.Toolbar.Click("Close")
            Assert.True(designer.IsDisposed)
        End Using

        ' The form opened afresh takes the saved layout.
        Using reopened = NewForm()
            FormDesigner.LoadLayout(reopened, Function(ctl) Not TypeOf ctl Is Form)
            Assert.Equal(New Point(150, 90), reopened.Controls("txtName").Location)
            Assert.Equal(New Size(220, 20), reopened.Controls("txtNotes").Size)
            ' Only the Layout category was saved, so the form keeps its own caption.
            Assert.Equal("Layout test", reopened.Text)
        End Using
    End Sub

End Class
