<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.SupplierList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Suppliers</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<nw:HostForm id="PageForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<nw:PageTools ID="PageTool" runat="server" PageSize="3" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgSupplier" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "SupplierForm.aspx?" + "SupplierID=" + DataBinder.Eval(Container.DataItem, "SupplierID") %>' /><asp:TextBox ID="Supplier___SupplierID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "SupplierID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___SupplierID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "SupplierID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="SupplierID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "SupplierID") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "SupplierID") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="CompanyName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "CompanyName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___CompanyNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "CompanyName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ContactName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ContactName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___ContactNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ContactName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ContactTitle">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ContactTitle") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___ContactTitleE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "ContactTitle") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Address">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Address") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___AddressE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Address") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="City">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "City") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___CityE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "City") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Region">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Region") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___RegionE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Region") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="PostalCode">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "PostalCode") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___PostalCodeE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "PostalCode") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Country">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Country") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___CountryE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Country") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Phone">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Phone") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___PhoneE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Phone") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Fax">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Fax") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___FaxE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Fax") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="HomePage">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "HomePage") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Supplier___HomePageE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "HomePage") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
