Namespace Filters

    ''' <summary>
    ''' Carries a prebuilt WHERE clause string and a Level through the CSLA data portal;
    ''' criteriaType goes to CriteriaBase as the business type.
    ''' </summary>
    <Serializable()> _
    Public Class CriteriaForWhereClause
        Inherits CSLA.CriteriaBase

        Public WhereClause As String
        Public Level As Integer

        Public Sub New(ByVal criteriaType As Type, ByVal strWhereClause As String, ByVal nLevel As Integer)
            MyBase.New(criteriaType)
            WhereClause = strWhereClause
            Level = nLevel
        End Sub
    End Class

End Namespace
