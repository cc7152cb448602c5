Namespace Filters

    ''' <summary>
    ''' Carries a CXFilters tree and a Level through the CSLA data portal, so the filters and their
    ''' values must be serializable.
    ''' </summary>
    <Serializable()> _
    Public Class CriteriaForFilters
        Inherits CSLA.CriteriaBase

        Public Filters As CXFilters
        Public Level As Integer

        Public Sub New(ByVal criteriaType As Type, ByVal fs As CXFilters, ByVal nLevel As Integer)
            MyBase.New(criteriaType)
            Me.Filters = fs
            Level = nLevel
        End Sub
    End Class

End Namespace
