Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports VelreLor.BusinessObject
Imports BO = VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports CSLA
Imports CSLA.Server
Imports VelreLor.BusinessObject.Filters

Namespace NorthWind.BusinessObject
  ''' <summary>
  ''' Concrete product row class that callers use; it only makes the constructor Protected, so
  ''' instances come from the base class's data-portal factory methods rather than New.
  ''' </summary>
  <Serializable()> _
  Public Class Alphabetical_List_of_Products
    Inherits NorthWind.BusinessObject.Alphabetical_List_of_ProductsBase_


    'Create your own constructor in this clas

    Protected Sub New()
    End Sub

  End Class

End Namespace
