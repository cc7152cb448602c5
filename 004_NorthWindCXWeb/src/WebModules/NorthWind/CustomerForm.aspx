<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.CustomerForm" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Customer</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<nw:HostForm id="PageForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<cx:CXToolbar ID="MyToolbar" runat="server">
  <Buttons>
    <cx:CXToolbarButton ID="Save" Text="Save" Image="ID_save.gif" />
    <cx:CXToolbarButton ID="Undo" Text="Undo" Image="ID_cancel.gif" />
    <cx:CXToolbarButton ID="Print" Text="Print" />
    <cx:CXToolbarButton ID="Back" Text="Back" />
  </Buttons>
</cx:CXToolbar>
<table class="FormTable">
  <tr><td class="FieldCaption">Customer ID</td><td><asp:TextBox ID="Customer___CustomerIDX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Company Name</td><td><asp:TextBox ID="Customer___CompanyNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Contact Name</td><td><asp:TextBox ID="Customer___ContactNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Contact Title</td><td><asp:TextBox ID="Customer___ContactTitleX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Address</td><td><asp:TextBox ID="Customer___AddressX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">City</td><td><asp:TextBox ID="Customer___CityX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Region</td><td><asp:TextBox ID="Customer___RegionX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Postal Code</td><td><asp:TextBox ID="Customer___PostalCodeX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Country</td><td><asp:TextBox ID="Customer___CountryX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Phone</td><td><asp:TextBox ID="Customer___PhoneX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Fax</td><td><asp:TextBox ID="Customer___FaxX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Phone2</td><td><asp:TextBox ID="Customer___Phone2X" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Fax2</td><td><asp:TextBox ID="Customer___Fax2X" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Cell Phone</td><td><asp:TextBox ID="Customer___CellPhoneX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Cell Phone2</td><td><asp:TextBox ID="Customer___CellPhone2X" runat="server" Columns="40" /></td></tr>
</table>
</nw:HostForm>
</body>
</html>
