<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.DefaultPage" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<html>
<head><title>NorthWindCX</title><link rel="stylesheet" type="text/css" href="Styles.css" /></head>
<body>
<form id="DefaultForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<cx:Switchboard ID="MainSwitchboard" runat="server">
  <Groups>
    <cx:SwitchboardGroup ID="Lists" Text="Lists">
      <Items>
        <cx:SwitchboardItem ID="Categories" Text="Categories" TargetUrl="WebModules/NorthWind/Category.aspx" />
        <cx:SwitchboardItem ID="Products" Text="Products" TargetUrl="WebModules/NorthWind/Product.aspx" />
        <cx:SwitchboardItem ID="Suppliers" Text="Suppliers" TargetUrl="WebModules/NorthWind/Supplier.aspx" />
        <cx:SwitchboardItem ID="Customers" Text="Customers" TargetUrl="WebModules/NorthWind/Customer.aspx" />
        <cx:SwitchboardItem ID="Orders" Text="Orders" TargetUrl="WebModules/NorthWind/Order.aspx" />
        <cx:SwitchboardItem ID="Employees" Text="Employees" TargetUrl="WebModules/NorthWind/Employees.aspx" />
        <cx:SwitchboardItem ID="Shippers" Text="Shippers" TargetUrl="WebModules/NorthWind/Shipper.aspx" />
      </Items>
    </cx:SwitchboardGroup>
  </Groups>
</cx:Switchboard>
</form>
</body>
</html>
