Imports VelreLor.BusinessObject
Imports System.Windows.Forms
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.Windows.Controls
Namespace Forms
    ''' <summary>
    ''' Handler for IGrid.SelectedRowChanged, carrying a CurrentGridRowIndexEventArgs.
    ''' </summary>
    Public Delegate Sub GridRowSelectedEventHandler(ByVal sender As Object, ByVal e As CurrentGridRowIndexEventArgs)
    ''' <summary>
    ''' DataSource is typed Object, so any value passes at compile time. Editable and Deletable can
    ''' be both read and set, and GridPositions comes back as an untyped ArrayList.
    ''' </summary>
    Public Interface IGrid

        Event SelectedRowChanged As GridRowSelectedEventHandler
        Sub FindGridRow(ByVal ColName As String, ByVal value As Object)
        Sub FormatGrid()
        Sub DeleteObject()
        Property DataSource() As Object
        Property Editable() As Boolean
        Property Deletable() As Boolean
        ReadOnly Property GridPositions() As System.Collections.ArrayList
    End Interface

End Namespace
