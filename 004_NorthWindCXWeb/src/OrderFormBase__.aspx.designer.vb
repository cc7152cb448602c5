Option Strict Off
Option Explicit On

Partial Public Class OrderFormBase__

    '''<summary>
    '''Order___EmployeeIDX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___EmployeeIDX As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''MyToolbar control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MyToolbar As Global.VelreLor.ASPNet.WebControls.CXToolbar

    '''<summary>
    '''Order___OrderDateX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___OrderDateX As Global.VelreLor.ASPNet.WebControls.DatePicker

    '''<summary>
    '''PageTitle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PageTitle As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''Order___ShipCountryX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShipCountryX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Header control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Header As Global.NorthWindCXWeb.SiteHeader

    '''<summary>
    '''Order___ShipPostalCodeX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShipPostalCodeX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Order___FreightX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___FreightX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''dgOrderDetail control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dgOrderDetail As Global.System.Web.UI.WebControls.DataGrid

    '''<summary>
    '''Order___ShippedDateX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShippedDateX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Order___CustomerIDX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___CustomerIDX As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Order___OrderIDX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___OrderIDX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''tabGrid control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tabGrid As Global.VelreLor.ASPNet.WebControls.CXTabControl

    '''<summary>
    '''Order___ShipRegionX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShipRegionX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Order___ShipViaX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShipViaX As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Order___ShipNameX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShipNameX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Order___RequiredDateX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___RequiredDateX As Global.VelreLor.ASPNet.WebControls.DatePicker

    '''<summary>
    '''Order___ShipCityX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShipCityX As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Order___ShipAddressX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Order___ShipAddressX As Global.System.Web.UI.WebControls.TextBox
End Class
