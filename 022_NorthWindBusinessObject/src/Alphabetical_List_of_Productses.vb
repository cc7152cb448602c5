Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports VelreLor.BusinessObject
Imports CSLA
Imports CSLA.Server
Imports VelreLor.BusinessObject.Filters

Namespace NorthWind.BusinessObject
  ''' <summary>
  ''' Concrete product collection that callers can construct; all item typing, lookup and fetching
  ''' come from its base, and its constructor only chains to that base.
  ''' </summary>
  <Serializable()> _
  Public Class Alphabetical_List_of_Productses
    Inherits NorthWind.BusinessObject.Alphabetical_List_of_ProductsesBase_

    Public Sub New()
      MyBase.New()

    End Sub

  End Class

End Namespace
