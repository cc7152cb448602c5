<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.ProductForm" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Product</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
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
  <tr><td class="FieldCaption">Product ID</td><td><asp:TextBox ID="Product___ProductIDX" runat="server" ReadOnly="true" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Product Name</td><td><asp:TextBox ID="Product___ProductNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Supplier ID</td><td><asp:DropDownList ID="Product___SupplierIDX" runat="server" OnInit="LoadLookup" /></td></tr>
  <tr><td class="FieldCaption">Category ID</td><td><asp:DropDownList ID="Product___CategoryIDX" runat="server" OnInit="LoadLookup" /></td></tr>
  <tr><td class="FieldCaption">Quantity Per Unit</td><td><asp:TextBox ID="Product___QuantityPerUnitX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Unit Price</td><td><asp:TextBox ID="Product___UnitPriceX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Units In Stock</td><td><asp:TextBox ID="Product___UnitsInStockX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Units On Order</td><td><asp:TextBox ID="Product___UnitsOnOrderX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Reorder Level</td><td><asp:TextBox ID="Product___ReorderLevelX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Discontinued</td><td><asp:CheckBox ID="Product___DiscontinuedX" runat="server" /></td></tr>
</table>
</nw:HostForm>
</body>
</html>
