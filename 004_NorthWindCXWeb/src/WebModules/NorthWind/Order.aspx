<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.OrderList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Orders</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<nw:HostForm id="PageForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<nw:PageTools ID="PageTool" runat="server" PageSize="3" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgOrder" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "OrderForm.aspx?" + "OrderID=" + DataBinder.Eval(Container.DataItem, "OrderID") %>' /><asp:TextBox ID="Order___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="OrderID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "OrderID") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "OrderID") %></EditItemTemplate>
        </asp:TemplateColumn>
        <cx:CXDropDownColumn SortExpression="CustomerID" DataField="CustomerID" ControlKey="Order___CustomerID" />
        <cx:CXDropDownColumn SortExpression="EmployeeID" DataField="EmployeeID" ControlKey="Order___EmployeeID" />
        <asp:TemplateColumn SortExpression="OrderDate">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "OrderDate", "{0:d}") %></ItemTemplate>
          <EditItemTemplate><cx:DatePicker ID="Order___OrderDateE" runat="server" SelectedDate='<%# DataBinder.Eval(Container.DataItem, "OrderDate") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="RequiredDate">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "RequiredDate", "{0:d}") %></ItemTemplate>
          <EditItemTemplate><cx:DatePicker ID="Order___RequiredDateE" runat="server" SelectedDate='<%# DataBinder.Eval(Container.DataItem, "RequiredDate") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ShippedDate">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShippedDate") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___ShippedDateE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ShippedDate") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <cx:CXDropDownColumn SortExpression="ShipVia" DataField="ShipVia" ControlKey="Order___ShipVia" />
        <asp:TemplateColumn SortExpression="Freight">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Freight") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___FreightE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "Freight") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ShipName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___ShipNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ShipName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ShipAddress">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipAddress") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___ShipAddressE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ShipAddress") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ShipCity">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipCity") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___ShipCityE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ShipCity") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ShipRegion">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipRegion") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipRegion") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ShipPostalCode">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipPostalCode") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___ShipPostalCodeE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ShipPostalCode") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ShipCountry">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipCountry") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Order___ShipCountryE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ShipCountry") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
