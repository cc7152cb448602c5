Imports System.Linq
Imports System.Windows.Forms
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.Windows.Forms.Search
Imports Xunit

Public Class SearchFormTests

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) New Control() {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Public Sub SearchFieldsBecomeFilters()
        ' The Shipper layout has three searchable columns: ShipperID (an Integer field), CompanyName
        ' and Phone, each starting with the Equal operator.
        Using frm As New CXSearchForm
            frm.Show()
            frm.Initialize(New TestAppManager, "Shipper", New CXFilters)
            Application.DoEvents()

            Dim fields = AllControls(frm).OfType(Of CXSearchField)().ToList()
            Assert.Equal(3, fields.Count)
            ' Fill ShipperID, pick Like for CompanyName and fill it, and leave Phone empty.
            AllControls(fields(0)).OfType(Of TextBox)().First().Text = "2"
            AllControls(fields(1)).OfType(Of ComboBox)().First().SelectedValue = CInt(ConditionOperator.LikeWise)
            AllControls(fields(1)).OfType(Of TextBox)().First().Text = "Speedy%"

            ' OK commits the edits before the filters are read.
            CType(frm.AcceptButton, Button).PerformClick()
            Dim filters As CXFilters = frm.GetFilters()

            Dim shipperID = CType(filters(0), CXRangeFilter)
            Assert.Equal("Shipper.ShipperID", shipperID.ColumnName)
            Assert.Equal(ConditionOperator.Equal, shipperID.Operator)
            Assert.Equal(CObj(2), shipperID.Value1)
            Dim company = CType(filters(1), CXRangeFilter)
            Assert.Equal(ConditionOperator.LikeWise, company.Operator)
            Assert.Equal("Speedy%", company.Value1)
            ' The empty Phone field carries no value, so it adds no condition to the WHERE clause.
            Assert.Null(CType(filters(2), CXRangeFilter).Value1)
            Assert.Equal(" WHERE ( Shipper.ShipperID = @ShipperShipperID0 ) AND ( Shipper.CompanyName Like @ShipperCompanyName0 )", filters.ToString())
        End Using
    End Sub

End Class
