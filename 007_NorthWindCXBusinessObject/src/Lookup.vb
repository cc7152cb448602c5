Option Explicit On
Option Infer Off
Imports NorthWindCX
Imports System.Data.SqlClient
Imports VelreLor.BusinessObject
Imports CSLA.Data.SafeDataReader
Imports System


''' <summary>
''' The public, concrete lookup class that callers create.
''' </summary>
<Serializable()> _
Public Class Lookup
    Inherits LookupBaseDerived

    ''' <summary>
    ''' Adds nothing and passes straight to LookupBaseDerived.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
