''' <summary>
''' The list or search form frmMain opens for a business type (start-up modes other than a data
''' form, a new record or the property grid); the DataGrid opens a record from it on double-click.
''' </summary>
Public Class frmObjectList
    Inherits CXListForm

    Public Sub New()
        MyBase.New()
        Me.Name = "frmObjectList"
        Me.SaveFormPosition = True
    End Sub

End Class
