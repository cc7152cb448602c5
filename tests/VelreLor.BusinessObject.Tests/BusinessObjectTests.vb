' Checks that a filter set becomes a WHERE clause whose values are bound as command parameters
' instead of being written into the SQL text.
Imports System.Data
Imports VelreLor.BusinessObject.Filters
Imports Xunit

Public Class BusinessObjectTests

    <Fact>
    Public Sub FiltersBecomeWhereClauseWithParameters()
        Dim filters As New CXFilters
        filters.Add(New CXRangeFilter("CustomerID", ConditionOperator.Equal, "ALFKI", Nothing, False))
        filters.Add(New CXRangeFilter("Freight", ConditionOperator.Between, 10D, 20D, False))
        ' The SqlCommand is never executed. It only collects the parameters that WhereClause adds.
        Dim cmd As IDbCommand = New SqlClient.SqlCommand()

        Dim where As String = filters.WhereClause("Orders", cmd)

        Assert.Equal(" WHERE ( Orders.[CustomerID] = @CustomerID0 ) AND ( Orders.[Freight] Between @Freight11 AND @Freight12 )", where)
        ' The equality filter adds one parameter and Between adds two, which gives the three
        ' counted here.
        Assert.Equal(3, cmd.Parameters.Count)
        Assert.Equal("ALFKI", CType(cmd.Parameters("@CustomerID0"), IDataParameter).Value)
        Assert.Equal(20D, CType(cmd.Parameters("@Freight12"), IDataParameter).Value)
    End Sub

End Class
