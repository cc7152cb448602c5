<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.OrderForm" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Order</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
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
  <tr><td class="FieldCaption">Order ID</td><td><asp:TextBox ID="Order___OrderIDX" runat="server" ReadOnly="true" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Customer ID</td><td><asp:DropDownList ID="Order___CustomerIDX" runat="server" OnInit="LoadLookup" /></td></tr>
  <tr><td class="FieldCaption">Employee ID</td><td><asp:DropDownList ID="Order___EmployeeIDX" runat="server" OnInit="LoadLookup" /></td></tr>
  <tr><td class="FieldCaption">Order Date</td><td><cx:DatePicker ID="Order___OrderDateX" runat="server" /></td></tr>
  <tr><td class="FieldCaption">Required Date</td><td><cx:DatePicker ID="Order___RequiredDateX" runat="server" /></td></tr>
  <tr><td class="FieldCaption">Shipped Date</td><td><asp:TextBox ID="Order___ShippedDateX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Ship Via</td><td><asp:DropDownList ID="Order___ShipViaX" runat="server" OnInit="LoadLookup" /></td></tr>
  <tr><td class="FieldCaption">Freight</td><td><asp:TextBox ID="Order___FreightX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Ship Name</td><td><asp:TextBox ID="Order___ShipNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Ship Address</td><td><asp:TextBox ID="Order___ShipAddressX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Ship City</td><td><asp:TextBox ID="Order___ShipCityX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Ship Region</td><td><asp:TextBox ID="Order___ShipRegionX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Ship Postal Code</td><td><asp:TextBox ID="Order___ShipPostalCodeX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Ship Country</td><td><asp:TextBox ID="Order___ShipCountryX" runat="server" Columns="40" /></td></tr>
</table>
<cx:CXTabControl ID="tabGrid" runat="server">
  <asp:ListItem Value="dgOrderDetail" Text="Order details" Selected="True" />
</cx:CXTabControl>
<nw:HostDataGrid ID="dgOrderDetail" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "OrderDetailForm.aspx?" + "ProductID=" + DataBinder.Eval(Container.DataItem, "ProductID") + "&" + "OrderID=" + DataBinder.Eval(Container.DataItem, "OrderID") %>' /><asp:TextBox ID="OrderDetail___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetail___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetail___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" ObjectPropertyName="OrderDetails" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <cx:CXDropDownColumn SortExpression="ProductID" DataField="ProductID" ControlKey="OrderDetail___ProductID" />
        <asp:TemplateColumn SortExpression="UnitPrice">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "UnitPrice") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___UnitPriceE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "UnitPrice") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Quantity">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Quantity") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___QuantityE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "Quantity") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Discount">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Discount") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___DiscountE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "Discount") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
