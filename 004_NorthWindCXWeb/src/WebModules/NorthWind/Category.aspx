<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.CategoryList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Categories</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<nw:HostForm id="PageForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<nw:PageTools ID="PageTool" runat="server" PageSize="3" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgCategory" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "CategoryForm.aspx?" + "CategoryID=" + DataBinder.Eval(Container.DataItem, "CategoryID") %>' /><asp:TextBox ID="Category___CategoryID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "CategoryID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Category___CategoryID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "CategoryID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="CategoryID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "CategoryID") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "CategoryID") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="CategoryName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "CategoryName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Category___CategoryNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "CategoryName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Description">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Description") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Category___DescriptionE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Description") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Picture_">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Picture_") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Category___Picture_E" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Picture_") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
