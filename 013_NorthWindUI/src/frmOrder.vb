Imports VelreLor

''' <summary>
''' Form for working with NorthWind Order
''' </summary>
Public Class frmOrder

    '''<summary>
    ''' This example will show how to handle a CXPromptForm use Filters, in that case to filter the 
    ''' ContactTitle in the CustomerList from only thome customers will a contact title of 'Owner'
    '''</summary>
    Private Sub cpfCustomerID_CXPromptFormClicked(ByVal sender As System.Object, ByVal e As VelreLor.Windows.Controls.CXPromptFormEventArgs) Handles cpfCustomerID.CXPromptFormClicked
        ' A range-filter object serves here as a single equality test on one column of the
        ' customer list.
        Dim filter1 As New VelreLor.BusinessObject.Filters.CXRangeFilter()
        Dim filters As New VelreLor.BusinessObject.Filters.CXFilters()
        filter1.ColumnName = "ContactTitle"
        filter1.Operator = BusinessObject.Filters.ConditionOperator.Equal
        ' With Equal, only Value1 is set, so a contact title of "Owner" passes while
        ' "Owner/Marketing Assistant" does not.
        filter1.Value1 = "Owner"
        ' The collection holds just this one condition, which is passed back through the event
        ' arguments.
        filters.Add(filter1)
        ' fill out cpf by filtering it with your filter
        e._filters = filters
    End Sub
End Class
