Option Strict On
Option Explicit On 
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms


#Region " IMPORTS "

#End Region

Namespace Controls

#Region " CXDateTimePicker "

    ''' <summary>
    ''' Ein differenzierter DateTimePicker der das Äquivalent Dbnull zur Verfügung stelle
    ''' </summary>        
    Public Class CXDateTimePicker
        Inherits System.Windows.Forms.DateTimePicker

#Region " Constructor "
        Public Sub New()
            MyBase.New()

            'This call is required by the Windows.Forms Form Designer.
            InitializeComponent()

        End Sub

#End Region

#Region " Fields - Constants "
#End Region

#Region " Fields - Shared "
#End Region

#Region " Fields - Private "
#End Region

#Region " Properties - Public "

        ''' <summary>
        ''' Raised by the ValueEx setter and by every base ValueChanged, so a ValueEx assignment
        ''' that changes Value raises it twice.
        ''' </summary>
        Public Event ValueExChanged As EventHandler

        ''' <summary>
        ''' Liefert einen Wert, der DBNull.Value erlaubt 
        ''' </summary>        
        <Browsable(False)> _
        Public Property ValueEx() As Object
            Get
                ' An unchecked box means no date, which is returned as DBNull.Value instead of the
                ' stale Value.
                If Checked Then
                    If Format = DateTimePickerFormat.Time Then
                        ' Round-tripping through the short string trims the value; with the Time
                        ' format, 14:35:20 comes back as 14:35 and the seconds are lost.
                        Return CDate(Value.ToShortTimeString)
                    Else
                        Return CDate(Value.ToShortDateString())
                    End If
                Else
                    Return DBNull.Value
                End If
            End Get
            Set(ByVal Value As Object)
                If IsDate(Value) Then
                    Me.Value = CDate(Value)
                    Checked = True
                Else
                    ' A value that is not a date, such as DBNull or text that will not parse, is
                    ' still tried with CDate, and the failure only clears Checked and leaves Value
                    ' unchanged.
                    Try
                        Me.Value = CDate(Value)
                        Checked = True
                    Catch
                        Checked = False
                    End Try
                End If
                ' Raised on every assignment, whether it succeeded or not.
                OnValueExChanged(EventArgs.Empty)
            End Set
        End Property
#End Region

#Region " Methods - Public "

#End Region

#Region " Methods - Private "
#End Region

#Region " Methods - Protected Overrides "

        Protected Overridable Sub OnValueExChanged(ByVal e As EventArgs)
            RaiseEvent ValueExChanged(Me, e)
        End Sub

        Protected Overrides Sub OnValueChanged(ByVal e As System.EventArgs)
            MyBase.OnValueChanged(e)
            OnValueExChanged(e)
        End Sub

#End Region

    End Class

#End Region

End Namespace
