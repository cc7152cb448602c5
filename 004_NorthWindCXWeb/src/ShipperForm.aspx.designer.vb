Option Strict On
Option Explicit On


Partial Public Class ShipperFormBase__
    
    '''<summary>
    '''Shipper___ShipperIDX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Shipper___ShipperIDX As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''Shipper___CompanyNameX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Shipper___CompanyNameX As Global.System.Web.UI.WebControls.TextBox
    
    '''<summary>
    '''PageTitle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PageTitle As Global.System.Web.UI.WebControls.Literal
    
    '''<summary>
    '''MyToolbar control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MyToolbar As Global.VelreLor.[ASPNet].WebControls.CXToolbar
    
    '''<summary>
    '''Header control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected Header As Global.NorthWindCXWeb.SiteHeader
    
    '''<summary>
    '''Shipper___PhoneX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Shipper___PhoneX As Global.System.Web.UI.WebControls.TextBox
End Class
