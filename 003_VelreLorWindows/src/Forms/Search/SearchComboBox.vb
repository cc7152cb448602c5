Imports System.Drawing
Namespace Forms.Search
Partial Public Class SearchComboBox

    Public Event SelectedValueChanged As System.EventHandler

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' When the checkbox is cleared, the getter returns DBNull.Value whatever the combo box has
    ''' selected. Setting DBNull clears the checkbox and leaves the combo selection as it was. Any
    ''' other value is selected in the combo and checks the box. One set can raise
    ''' SelectedValueChanged more than once, because the checkbox and combo handlers below also
    ''' raise it.
    ''' </summary>
    Public Property SelectedValue() As Object

        Get
            If Not Me.CheckBox1.Checked Then
                Return DBNull.Value
            Else
                Return Me.ComboBox1.SelectedValue
            End If
        End Get
        Set(ByVal Value As Object)
            If IsDBNull(Value) Then
                Me.CheckBox1.Checked = False
            Else
                Me.ComboBox1.SelectedValue = Value
                Me.CheckBox1.Checked = True
            End If
            RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        Me.ComboBox1.SelectedValue = DBNull.Value
    End Sub

    Private MyCombo As TextBoxMarginCustomise
    ''' <summary>
    ''' The checkbox is handed to a TextBoxMarginCustomise as its Control, and that object is
    ''' attached to the combo box, which fills the whole control.
    ''' </summary>
    Private Sub SearchComboBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyCombo = New TextBoxMarginCustomise
        MyCombo.Control = CheckBox1
        MyCombo.Attach(ComboBox1)
    End Sub

    Private Sub checkBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Me.ComboBox1.BackColor = IIf(CheckBox1.Checked, Drawing.Color.FromKnownColor(KnownColor.Window), Drawing.Color.FromKnownColor(KnownColor.Window))

        ' Disabling the combo while the box is cleared stops the user changing a selection that
        ' SelectedValue would hide behind DBNull anyway. The event then tells listeners to read
        ' the value again.
        Me.ComboBox1.Enabled = CheckBox1.Checked
        RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub ComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged
        RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
    End Sub
End Class
End Namespace
