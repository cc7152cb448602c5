Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Business objects expose two class-level values here, both read-only: BusinessCollectionType and
''' DBCommandTimeOut.
''' </summary>
Public Interface ICXBusinessBase

#Region "Class Properties"
    ReadOnly Property BusinessCollectionType() As System.Type
    ReadOnly Property DBCommandTimeOut() As Integer
#End Region

End Interface
