Namespace Controls
    ''' <summary>
    ''' A frame of radio buttons bound as one value: Value is the Tag of the checked radio button
    ''' (Nothing when none is checked), and setting it checks the radio button whose Tag has the
    ''' same text. ValueChanged follows every change, so data binding writes it back.
    ''' </summary>
    Public Class CXOptionGroup
        Inherits System.Windows.Forms.GroupBox

        Public Event ValueChanged As EventHandler

        Private mSetting As Boolean

        <System.ComponentModel.Bindable(True)> _
        Public Property Value() As Object
            Get
                For Each ctl As Control In Controls
                    If TypeOf ctl Is RadioButton AndAlso CType(ctl, RadioButton).Checked Then Return ctl.Tag
                Next
                Return Nothing
            End Get
            Set(ByVal Value As Object)
                mSetting = True
                Try
                    For Each ctl As Control In Controls
                        If TypeOf ctl Is RadioButton Then
                            CType(ctl, RadioButton).Checked = Not (Value Is Nothing OrElse IsDBNull(Value) OrElse ctl.Tag Is Nothing) _
                                AndAlso CStr(ctl.Tag) = CStr(Value)
                        End If
                    Next
                Finally
                    mSetting = False
                End Try
                OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is RadioButton Then AddHandler CType(e.Control, RadioButton).CheckedChanged, AddressOf Option_CheckedChanged
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
            MyBase.OnControlRemoved(e)
            If TypeOf e.Control Is RadioButton Then RemoveHandler CType(e.Control, RadioButton).CheckedChanged, AddressOf Option_CheckedChanged
        End Sub

        ''' <summary>
        ''' A click checks one button and clears another; only the newly checked one reports, and
        ''' the choice is written to the bound data at once.
        ''' </summary>
        Private Sub Option_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mSetting OrElse Not CType(sender, RadioButton).Checked Then Return
            OnValueChanged(EventArgs.Empty)
            For Each b As Binding In DataBindings
                If b.PropertyName = "Value" Then b.WriteValue()
            Next
        End Sub
    End Class
End Namespace
