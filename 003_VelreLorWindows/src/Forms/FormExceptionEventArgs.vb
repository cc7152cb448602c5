' Event argument types for forms. One carries an exception together with the type and routine
' where it arose, and the other carries a grid row index. The exception arguments stay writable
' after construction, while the row index is read-only.
Namespace Forms
    Public Class FormExceptionEventArgs
        Inherits EventArgs

        Private mException As Exception
        Private mClassType As System.Type
        Private mstrRoutine As String

#Region "Constructor"

        ' Packages passed data .
        Public Sub New(ByVal e As Exception, ByVal mType As System.Type, ByVal strRountine As String)
            Exception = e
            ClassType = mType
            Routine = strRountine
        End Sub
        ''' <summary>
        ''' Wraps a plain message in a new Exception so handlers read message-only errors from the
        ''' Exception property the same way as thrown ones.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal mType As System.Type, ByVal strRountine As String)
            Exception = New Exception(message)
            ClassType = mType
            Routine = strRountine
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' Settable after construction, so a handler can replace the reported type, routine or
        ''' exception.
        ''' </summary>
        Public Property ClassType() As System.Type
            Get
                Return mClassType
            End Get
            Set(ByVal value As System.Type)
                mClassType = value
            End Set
        End Property
        Public Property Routine() As String
            Get
                Return mstrRoutine
            End Get
            Set(ByVal value As String)
                mstrRoutine = value
            End Set
        End Property
        Public Property Exception() As Exception
            Get
                Return mException
            End Get
            Set(ByVal value As Exception)
                mException = value
            End Set
        End Property
#End Region
    End Class

    Public Class CurrentGridRowIndexEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' The index is fixed here, since RowIndex has no setter.
        ''' </summary>
        Public Sub New(ByVal intRowIndex As Integer)
            mintRowIndex = intRowIndex
        End Sub

        Private mintRowIndex As Integer
        Public ReadOnly Property RowIndex() As Integer
            Get
                Return mintRowIndex
            End Get
        End Property
    End Class

End Namespace
