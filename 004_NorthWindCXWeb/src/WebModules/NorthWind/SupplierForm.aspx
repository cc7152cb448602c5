<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.SupplierForm" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Supplier</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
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
  <tr><td class="FieldCaption">Supplier ID</td><td><asp:TextBox ID="Supplier___SupplierIDX" runat="server" ReadOnly="true" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Company Name</td><td><asp:TextBox ID="Supplier___CompanyNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Contact Name</td><td><asp:TextBox ID="Supplier___ContactNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Contact Title</td><td><asp:TextBox ID="Supplier___ContactTitleX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Address</td><td><asp:TextBox ID="Supplier___AddressX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">City</td><td><asp:TextBox ID="Supplier___CityX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Region</td><td><asp:TextBox ID="Supplier___RegionX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Postal Code</td><td><asp:TextBox ID="Supplier___PostalCodeX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Country</td><td><asp:TextBox ID="Supplier___CountryX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Phone</td><td><asp:TextBox ID="Supplier___PhoneX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Fax</td><td><asp:TextBox ID="Supplier___FaxX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Home Page</td><td><asp:TextBox ID="Supplier___HomePageX" runat="server" Columns="40" /></td></tr>
</table>
</nw:HostForm>
</body>
</html>
