Imports System.IO

Namespace Controls
    ''' <summary>
    ''' A picture bound as one value: Value holds the image's bytes (as stored in a database
    ''' column) and the control shows the image they contain, scaled to fit; DBNull, Nothing or
    ''' bytes that are no image show nothing. ValueChanged follows every change, so data binding
    ''' writes it back.
    ''' </summary>
    Public Class CXPicture
        Inherits System.Windows.Forms.PictureBox

        Public Event ValueChanged As EventHandler

        Private mValue As Object

        Public Sub New()
            MyBase.New()
            SizeMode = PictureBoxSizeMode.Zoom
            BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        End Sub

        <System.ComponentModel.Bindable(True)> _
        Public Property Value() As Object
            Get
                Return mValue
            End Get
            Set(ByVal Value As Object)
                mValue = Value
                Dim old As Image = Image
                Image = ToImage(Value)
                If Not old Is Nothing AndAlso Not old Is Image Then old.Dispose()
                OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>
        ''' The image held in bytes; a stored picture may carry a header in front of the image
        ''' data, so the bytes are also read from the first image signature found in them.
        ''' </summary>
        Private Shared Function ToImage(ByVal data As Object) As Image
            If TypeOf data Is Image Then Return New Bitmap(CType(data, Image))
            Dim bytes As Byte() = TryCast(data, Byte())
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Dim start As Integer = FindImageStart(bytes)
            If start < 0 Then Return Nothing
            Try
                Using ms As New MemoryStream(bytes, start, bytes.Length - start)
                    Using img As Image = Image.FromStream(ms)
                        Return New Bitmap(img)
                    End Using
                End Using
            Catch ex As ArgumentException
                Return Nothing
            End Try
        End Function

        Private Shared Function FindImageStart(ByVal bytes As Byte()) As Integer
            Dim signatures As Byte()() = { _
                New Byte() {&H42, &H4D}, _
                New Byte() {&H89, &H50, &H4E, &H47}, _
                New Byte() {&HFF, &HD8, &HFF}, _
                New Byte() {&H47, &H49, &H46, &H38}}
            For i As Integer = 0 To bytes.Length - 1
                For Each sig As Byte() In signatures
                    If i + sig.Length <= bytes.Length Then
                        Dim match As Boolean = True
                        For j As Integer = 0 To sig.Length - 1
                            If bytes(i + j) <> sig(j) Then match = False : Exit For
                        Next
                        If match Then Return i
                    End If
                Next
            Next
            Return -1
        End Function
    End Class
End Namespace
