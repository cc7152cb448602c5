Option Explicit On 

''' <summary>
''' Class extends DateTimePicker to manage a null value.
''' </summary>
Public Class DataGridDateTimePicker
    Inherits DateTimePicker

    ''' <summary>
    ''' Shadows hides any inherited member with this name; the ValueEx setter raises it on every
    ''' assignment, even when the value is unchanged.
    ''' </summary>
    Public Shadows Event ValueExChanged As EventHandler

    Public Property ValueEx() As Object
        ' ValueEx is the property used to hand back a value to the
        ' DataGrid. If the control's Checked property is currently 
        ' False, no value has been set by the user, so you should 
        ' hand back a DBNull as an indication of this fact. If the 
        ' control's Checked property is True, simply return the Datetime
        ' value the user has chosen. When setting the value, set the
        ' Checked property to True, because the value has obviously been 
        ' set by the user. Also set the Value property of the datetimepicker
        ' to the passed Date. However, to allow enhanced flexibility
        ' when handing edited data back to the grid, permit setting of
        ' the value to a string, as long as the string can be parsed.
        ' This allows enhanced interaction between the grid and the 
        ' datetimepicker
        Get
            ' An unchecked picker stands for an empty cell, so DBNull goes back to the grid
            ' instead of the picker's leftover date.
            If Not Checked Then
                Return System.Convert.DBNull
            Else
                ' Value is the inherited DateTime, boxed as Object.
                Return Value
            End If
        End Get
        Set(ByVal Value As Object)
            ' IsDate accepts DateTime values and strings that parse as dates; DBNull, Nothing
            ' or any other value only unchecks the picker and keeps its old Value.
            If Not IsDate(Value) Then
                ' Set checked property
                Me.Checked = False
            Else
                ' Mark the control as holding a value
                Me.Checked = True

                ' Set the value
                Me.Value = CType(Value, DateTime)
            End If

            ' Notify the DataGridColumnStyle object
            ' that the data has changed
            OnValueExChanged(EventArgs.Empty)
        End Set
    End Property

    ' Raises the ValueExChanged event and validates the control, so that
    ' data binding picks up the new value.
    Protected Overridable Sub OnValueExChanged(ByVal e As EventArgs)
        RaiseEvent ValueExChanged(Me, e)

        ' Raises the base Validating event with an uncancelled argument right after
        ' ValueExChanged, so Validating handlers see every new value.
        MyBase.OnValidating(New System.ComponentModel.CancelEventArgs(False))
    End Sub

End Class
