Partial Public Class Switchboard
    Inherits DevExpress.XtraNavBar.NavBarControl

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'navBarControl1
        '
        Me.Styles.AddReplace("Style1", New DevExpress.Utils.ViewStyleEx("Style1", Nothing, "", True, False, False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Utils.VertAlignment.Default, Nothing, Global.System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer)), Global.System.Drawing.SystemColors.WindowText, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.Styles.AddReplace("ItemPressed", New DevExpress.Utils.ViewStyleEx("ItemPressed", "NavBarControl", "Item", DevExpress.Utils.StyleOptions.StyleEnabled, True, True, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, Global.System.Drawing.SystemColors.Window, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.Styles.AddReplace("ItemDisabled", New DevExpress.Utils.ViewStyleEx("ItemDisabled", "NavBarControl", "Item", CType(((DevExpress.Utils.StyleOptions.UseFont Or DevExpress.Utils.StyleOptions.UseForeColor) _
                        Or DevExpress.Utils.StyleOptions.StyleEnabled), DevExpress.Utils.StyleOptions), True, True, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, Global.System.Drawing.SystemColors.Window, Global.System.Drawing.SystemColors.ControlDarkDark, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.Styles.AddReplace("GroupHeaderActive", New DevExpress.Utils.ViewStyleEx("GroupHeaderActive", "NavBarControl", New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold), "GroupHeader", DevExpress.Utils.StyleOptions.StyleEnabled, True, False, False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Utils.VertAlignment.Center, Nothing, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.Styles.AddReplace("GroupHeaderPressed", New DevExpress.Utils.ViewStyleEx("GroupHeaderPressed", "NavBarControl", New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold), "GroupHeader", DevExpress.Utils.StyleOptions.StyleEnabled, True, False, False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Utils.VertAlignment.Center, Nothing, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.Styles.AddReplace("GroupHeaderHotTracked", New DevExpress.Utils.ViewStyleEx("GroupHeaderHotTracked", "NavBarControl", New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold), "GroupHeader", DevExpress.Utils.StyleOptions.StyleEnabled, True, False, False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Utils.VertAlignment.Center, Nothing, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.Styles.AddReplace("ItemHotTracked", New DevExpress.Utils.ViewStyleEx("ItemHotTracked", "NavBarControl", "Item", DevExpress.Utils.StyleOptions.StyleEnabled, True, True, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, Global.System.Drawing.SystemColors.Window, Global.System.Drawing.Color.Empty, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.Styles.AddReplace("Background", New DevExpress.Utils.ViewStyleEx("Background", "NavBarControl", "", CType((((DevExpress.Utils.StyleOptions.UseBackColor Or DevExpress.Utils.StyleOptions.UseImage) _
                        Or DevExpress.Utils.StyleOptions.UseSolidBackground) _
                        Or DevExpress.Utils.StyleOptions.StyleEnabled), DevExpress.Utils.StyleOptions), True, False, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, Global.System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer)), Global.System.Drawing.Color.Silver, Global.System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.View = New DevExpress.XtraNavBar.ViewInfo.AdvExplorerBarViewInfoRegistrator
        Me.BackgroundImage = CType(resources.GetObject("navBarControl1.BackgroundImage"), System.Drawing.Image)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
