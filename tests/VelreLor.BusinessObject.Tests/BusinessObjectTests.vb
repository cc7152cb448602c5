Imports System.Data
Imports VelreLor.BusinessObject.Filters
Imports Xunit

Public Class BusinessObjectTests

    <Fact>
    Public Sub FiltersBecomeWhereClauseWithParameters()
        Dim filters As New CXFilters
        filters.Add(New CXRangeFilter("CustomerID", ConditionOperator.Equal, "ALFKI", Nothing, False))
        filters.Add(New CXRangeFilter("Freight", ConditionOperator.Between, 10D, 20D, False))
        Dim cmd As IDbCommand = New SqlClient.SqlCommand()

        Dim where As String = filters.WhereClause("Orders", cmd)

        Assert.Equal(" WHERE ( Orders.[CustomerID] = @CustomerID0 ) AND ( Orders.[Freight] Between @Freight01 AND @Freight02 )", where)
        Assert.Equal(3, cmd.Parameters.Count)
        Assert.Equal("ALFKI", CType(cmd.Parameters("@CustomerID0"), IDataParameter).Value)
        Assert.Equal(20D, CType(cmd.Parameters("@Freight02"), IDataParameter).Value)
    End Sub

    <Fact>
    Public Sub ValidationRuleBreaksAndClears()
        Dim shipper As New TestShipper
        Assert.False(shipper.IsValid)   ' CompanyName is required

        shipper.CompanyName = "Speedy"
        Assert.True(shipper.IsValid)

        shipper.CompanyName = "Speedy Express Ltd"   ' longer than 10
        Assert.False(shipper.IsValid)
        Assert.Contains("CompanyName", shipper.GetBrokenRulesString())
    End Sub

    <Fact>
    Public Sub CancelEditRestoresProperty()
        Dim shipper As New TestShipper
        shipper.CompanyName = "Speedy"

        shipper.BeginEdit()
        shipper.CompanyName = "Federal"
        shipper.CancelEdit()

        Assert.Equal("Speedy", shipper.CompanyName)
        Assert.True(shipper.IsValid)
    End Sub

End Class
