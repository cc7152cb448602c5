<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.ProductList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Products</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<nw:HostForm id="PageForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<nw:PageTools ID="PageTool" runat="server" PageSize="3" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgProduct" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "ProductForm.aspx?" + "ProductID=" + DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="Product___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Product___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="ProductID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ProductID") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "ProductID") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ProductName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ProductName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Product___ProductNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ProductName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <cx:CXDropDownColumn SortExpression="SupplierID" DataField="SupplierID" ControlKey="Product___SupplierID" />
        <cx:CXDropDownColumn SortExpression="CategoryID" DataField="CategoryID" ControlKey="Product___CategoryID" />
        <asp:TemplateColumn SortExpression="QuantityPerUnit">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "QuantityPerUnit") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Product___QuantityPerUnitE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "QuantityPerUnit") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="UnitPrice">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "UnitPrice") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Product___UnitPriceE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "UnitPrice") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="UnitsInStock">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "UnitsInStock") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Product___UnitsInStockE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "UnitsInStock") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="UnitsOnOrder">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "UnitsOnOrder") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Product___UnitsOnOrderE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "UnitsOnOrder") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ReorderLevel">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ReorderLevel") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Product___ReorderLevelE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "ReorderLevel") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Discontinued">
          <ItemTemplate><%# Convert.ToBoolean(DataBinder.Eval(Container.DataItem, "Discontinued")) ? "Yes" : "" %></ItemTemplate>
          <EditItemTemplate><asp:CheckBox ID="Product___DiscontinuedE" runat="server" Checked='<%# Convert.ToBoolean(DataBinder.Eval(Container.DataItem, "Discontinued")) %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
