Imports System.Windows.Forms
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject

Namespace Forms
    ''' <summary>
    ''' Exposes the form's grid only through IGrid and read-only, so callers cannot replace it.
    ''' </summary>
    Public Interface IDataListForm
        'GridControl
        ReadOnly Property GridControl() As IGrid

    End Interface
End Namespace
