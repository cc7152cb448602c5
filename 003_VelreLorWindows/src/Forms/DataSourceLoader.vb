' Loads a list on a background thread and reports back through the Finished event. Start records
' the form, the reset flag and the position, then launches LoadData. After Finished fires, callers
' read DataSource, or LoadError when loading failed, along with the stored ResetRowPointer and
' Pos.
Option Strict Off


Namespace Forms
Public Class DataSourceLoader
    Public Event Finished As EventHandler

    Public Sub New()

    End Sub
    Private mblnResetRowPointer As Boolean
    Public Property ResetRowPointer As Boolean
        Get
            Return mblnResetRowPointer
        End Get
        Set(value As Boolean)
            mblnResetRowPointer = value
        End Set
    End Property
    Private mintPos As Integer
    Public Property Pos As Integer
        Get
            Return mintPos
        End Get
        Set(value As Integer)
            mintPos = value
        End Set
    End Property
    Private mobjDataForm As CXWinFormBase
    Public Sub Start(ByVal f As CXWinFormBase, ByVal b As Boolean, Pos As Integer)
        mobjDataForm = f
        mblnResetRowPointer = b
        mintPos = Pos
        Dim th As New Threading.Thread(AddressOf LoadData)

        ' Background thread, so a pending load does not keep the process alive when the
        ' application exits.
        th.IsBackground = True
        th.Start()
    End Sub
    Private mobjData As CSLA.Core.SortableCollectionBase
    Public ReadOnly Property DataSource As CSLA.Core.SortableCollectionBase
        Get
            Return mobjData
        End Get
    End Property
    Private mobjError As Exception
    Public ReadOnly Property LoadError As Exception
        Get
            Return mobjError
        End Get
    End Property
    ''' <summary>
    ''' Runs on the worker thread, so Finished is raised there too, and handlers that touch controls
    ''' must marshal to the UI thread. It calls the static LoadList of the form's ObjectType with
    ''' its Filters and 0. On any exception, DataSource is Nothing and LoadError is set, and
    ''' Finished fires in both cases.
    ''' </summary>
    Private Sub LoadData()
        mobjError = Nothing
        Try
            mobjData = CType(ReflectionHelper.CallStaticMethod(mobjDataForm.ObjectType, "LoadList", mobjDataForm.Filters, 0), CSLA.Core.SortableCollectionBase)
        Catch ex As Exception
            mobjData = Nothing
            mobjError = ex
        End Try

        RaiseEvent Finished(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
