<%@ Control AutoEventWireup="false" Inherits="NorthWindCXWeb.OrderDetailList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<%-- The OrderDetail list as a portal module (code-behind OrderDetail_List0__.ascx.vb on
     VelreLor.ASPNet.DotNetNuke.CXWebDataForm); the portal page Host.aspx (stubs/DotNetNuke) loads it. --%>
<div class="Module">
<nw:SiteHeader ID="Header" runat="server" />
<h2 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h2>
<nw:PageTools ID="PageTool" runat="server" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgOrderDetail" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "OrderDetailForm.aspx?" + "OrderID=" + DataBinder.Eval(Container.DataItem, "OrderID") + "&ProductID=" + DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetail___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /><asp:TextBox ID="OrderDetail___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /><asp:TextBox ID="OrderDetail___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="OrderID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "OrderID") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___OrderIDE" runat="server" Columns="6" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ProductID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ProductID") %></ItemTemplate>
          <EditItemTemplate><asp:DropDownList ID="OrderDetail___ProductIDE" runat="server" OnInit="LoadLookup" SelectedValue='<%# 0.Equals(DataBinder.Eval(Container.DataItem, "ProductID")) ? null : DataBinder.Eval(Container.DataItem, "ProductID") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ProductName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ProductName") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "ProductName") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="UnitPrice">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "UnitPrice") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___UnitPriceE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "UnitPrice") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Quantity">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Quantity") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___QuantityE" runat="server" Columns="6" Text='<%# DataBinder.Eval(Container.DataItem, "Quantity") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Discount">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Discount") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetail___DiscountE" runat="server" Columns="6" Text='<%# DataBinder.Eval(Container.DataItem, "Discount") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Subtotal">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Subtotal") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "Subtotal") %></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</div>
