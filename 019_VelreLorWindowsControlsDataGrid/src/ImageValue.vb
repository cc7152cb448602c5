Option Explicit On 

' ******************************
' Necessary for Imagecolum
'*******************************
Friend Class ImageValue
    Protected mValue As Byte()
    ''' <summary>
    ''' Starts True, so a new instance reports DBNull until a non-null value is assigned.
    ''' </summary>
    Protected mIsNull As Boolean = True

    Public Property Value() As Object
        Get
            If mIsNull Then
                Return [DBNull].Value
            Else
                Return mValue
            End If
        End Get
        Set(ByVal Value As Object)
            ' Any value other than DBNull must be a Byte array, or the CType below throws
            ' InvalidCastException.
            If IsDBNull(Value) Then
                mIsNull = True
            Else
                mValue = CType(Value, Byte())
                mIsNull = False
            End If
        End Set
    End Property
End Class
