''' <summary>
''' Kept out of the toolbox, so pages come from CXTabPageCollection or the designer instead of
''' being dragged onto a form.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
    Public Class CXTabPage
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' Raised only by the Text setter; Hidden, CanClose and ImageIndex change without notice.
    ''' </summary>
    Public Event PropertyChanged As CXTabPagePropertyChangedHandler

    Private mImageIndex As Integer = -1
    Private mCanClose As Boolean = False


    Private mHidden As Boolean = False

    ''' <summary>
    ''' Set by the collection's Add methods; until then TabControl is Nothing, Selected is False
    ''' and Index is -1.
    ''' </summary>
    Friend Owner As CXTabPageCollection


    ''' <summary>
    ''' Carries which property changed and the value it had before, so handlers can compare the
    ''' old value with the new one.
    ''' </summary>
    Public Class CXTabPageEventArgs
        Inherits EventArgs

        Public PropertyIndex As CXPropertyEnum
        Public OldValue As Object

        Public Sub New(ByVal pi As CXPropertyEnum, ByVal OldVal As Object)
            PropertyIndex = pi
            OldValue = OldVal
        End Sub
    End Class


    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property TabControl() As CXTabControl
        Get
            If Owner Is Nothing Then Return Nothing
            ' The control is reached through the collection's own Owner, so a page knows its
            ' control only after it is added to a collection built for that control.
            Return Owner.Owner
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Selected() As Boolean
        Get
            If TabControl Is Nothing Then Return False
            ' Compares positions, so the result follows Index and its lookup by reference.
            Return TabControl.SelectedIndex = Index
        End Get
    End Property
    Public Sub New()
        ' Double buffering, painting only in WM_PAINT and user painting together keep the page
        ' from flickering when it repaints.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub

    <System.ComponentModel.Browsable(False)> _
     Public ReadOnly Property Index() As Integer
        Get
            If Owner Is Nothing Then Return -1
            ' Pages are matched by reference, so two pages with the same caption each report
            ' their own position.
            For i As Integer = 0 To Owner.Count - 1
                Dim tp As CXTabPage = Owner.Item(i)
                If tp Is Me Then Return i
            Next
            Return -1
        End Get
    End Property

    <System.ComponentModel.CategoryAttribute("Behavior"), _
    System.ComponentModel.DefaultValueAttribute(False)> _
    Public Property Hidden() As Boolean
        Get
            Return mHidden
        End Get
        Set(ByVal Value As Boolean)
            mHidden = Value
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Behavior"), _
    System.ComponentModel.DefaultValueAttribute(False)> _
    Public Property CanClose() As Boolean
        Get
            Return mCanClose
        End Get
        Set(ByVal Value As Boolean)
            mCanClose = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValueAttribute("CXTabPage"), _
    System.ComponentModel.Browsable(True)> _
    Public Overloads Property Text() As [String]
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As [String])
            ' The old text is read before the assignment so the event can report it; the event
            ' fires even when the new value equals the old one.
            Dim oldText As [String] = MyBase.Text
            MyBase.Text = Value
            OnPropertyChanged(New CXTabPageEventArgs(CXPropertyEnum.piText, oldText))
        End Set
    End Property

    <System.ComponentModel.TypeConverter(GetType(System.Windows.Forms.ImageIndexConverter))> _
         Public Property ImageIndex() As Integer
        Get
            Return mImageIndex
        End Get
        Set(ByVal Value As Integer)
            ' Stored without any range check; -1 is the starting value.
            mImageIndex = Value
        End Set
    End Property

    Protected Overloads Sub OnPropertyChanged(ByVal e As CXTabPageEventArgs)
        RaiseEvent PropertyChanged(Me, e)
    End Sub


End Class
