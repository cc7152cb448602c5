<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.ShipperList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Shippers</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<nw:HostForm id="PageForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<nw:PageTools ID="PageTool" runat="server" PageSize="3" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgShipper" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "ShipperForm.aspx?" + "ShipperID=" + DataBinder.Eval(Container.DataItem, "ShipperID") %>' /><asp:TextBox ID="Shipper___ShipperID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ShipperID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Shipper___ShipperID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ShipperID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="ShipperID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipperID") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "ShipperID") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="CompanyName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "CompanyName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Shipper___CompanyNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "CompanyName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Phone">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Phone") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Shipper___PhoneE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Phone") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
