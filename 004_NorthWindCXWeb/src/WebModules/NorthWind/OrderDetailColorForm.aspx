<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.OrderDetailColorForm" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Order detail colour</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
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
  <tr><td class="FieldCaption">Line ID</td><td><asp:TextBox ID="OrderDetailColor___LineIDX" runat="server" ReadOnly="true" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Order ID</td><td><asp:TextBox ID="OrderDetailColor___OrderIDX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Product ID</td><td><asp:TextBox ID="OrderDetailColor___ProductIDX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Color</td><td><asp:DropDownList ID="OrderDetailColor___ColorX" runat="server" OnInit="LoadLookup" /></td></tr>
  <tr><td class="FieldCaption">Qty</td><td><asp:TextBox ID="OrderDetailColor___QtyX" runat="server" Columns="10" /></td></tr>
</table>
</nw:HostForm>
</body>
</html>
