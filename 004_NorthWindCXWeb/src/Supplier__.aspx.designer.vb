Imports VelreLor.ASPNET.WebControls

Partial Public Class SupplierFormBase__

    '''<summary>
    '''Supplier___AddressX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___AddressX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___CityX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___CityX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___CompanyNameX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___CompanyNameX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___ContactNameX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___ContactNameX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___ContactTitleX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___ContactTitleX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___CountryX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___CountryX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___FaxX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___FaxX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___HomePageX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___HomePageX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___PhoneX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___PhoneX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___PostalCodeX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___PostalCodeX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___RegionX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___RegionX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Supplier___SupplierIDX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Supplier___SupplierIDX As System.Web.UI.WebControls.TextBox

    '''<summary>
    '''PageTitle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal

    '''<summary>
    '''Header control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Header As SiteHeader

    '''<summary>
    '''MyToolbar control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MyToolbar As CXToolbar
End Class
