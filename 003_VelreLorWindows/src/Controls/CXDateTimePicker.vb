Option Strict On
Namespace Controls
Public Class CXDateTimePicker

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#Region " Member Variables "

    ''' <summary>
    ''' Raised from the ValueEx setter and from every base ValueChanged, so a set that also changes
    ''' Value raises it twice.
    ''' </summary>
    Public Event ValueExChanged As EventHandler

#End Region

#Region " Public Properties "

    <System.ComponentModel.Browsable(False)> Public Property ValueEx() As Object
        Get
            ' Unchecked maps to DBNull.Value for a database null; checked values pass through
            ' their short string form, so Time format keeps only hours and minutes and other
            ' formats drop the time.
            If Checked Then
                If Format = System.Windows.Forms.DateTimePickerFormat.Time Then
                    Return CDate(Value.ToShortTimeString)
                Else
                    Return CDate(Value.ToShortDateString)
                End If
            Else
                Return DBNull.Value
            End If
        End Get
        Set(ByVal Value As Object)
            If IsDate(Value) Then
                Me.Value = CType(Value, Date)
                Checked = True
            Else
                ' Values CDate cannot convert or Value rejects, such as DBNull, uncheck the picker
                ' instead of throwing.
                Try
                    Me.Value = CDate(Value)
                    Checked = True
                Catch
                    Checked = False
                End Try
            End If
            ' Raised even when the value did not change.
            OnValueExChanged(EventArgs.Empty)
        End Set
    End Property

    Protected Overridable Sub OnValueExChanged(ByVal e As EventArgs)
        RaiseEvent ValueExChanged(Me, e)
    End Sub

    Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
        MyBase.OnValueChanged(e)
        OnValueExChanged(e)
    End Sub

#End Region 'Public Properties

End Class
End Namespace
