<%@ Control AutoEventWireup="false" Inherits="NorthWindCXWeb.OrderDetailColorList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<%-- The OrderDetailColor list as a portal module (code-behind OrderDetailColor_List0__.ascx.vb on
     VelreLor.ASPNet.DotNetNuke.CXWebDataForm); the portal page Host.aspx (stubs/DotNetNuke) loads it. --%>
<div class="Module">
<nw:SiteHeader ID="Header" runat="server" />
<h2 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h2>
<nw:PageTools ID="PageTool" runat="server" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgOrderDetailColor" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "OrderDetailColorForm.aspx?" + "LineID=" + DataBinder.Eval(Container.DataItem, "LineID") + "&ProductID=" + DataBinder.Eval(Container.DataItem, "ProductID") + "&OrderID=" + DataBinder.Eval(Container.DataItem, "OrderID") %>' /><asp:TextBox ID="OrderDetailColor___LineID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "LineID") %>' /><asp:TextBox ID="OrderDetailColor___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetailColor___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailColor___LineID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "LineID") %>' /><asp:TextBox ID="OrderDetailColor___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetailColor___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="OrderID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "OrderID") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailColor___OrderIDE" runat="server" Columns="6" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="ProductID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "ProductID") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailColor___ProductIDE" runat="server" Columns="6" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="LineID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "LineID") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "LineID") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Color">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Color") %></ItemTemplate>
          <EditItemTemplate><asp:DropDownList ID="OrderDetailColor___ColorE" runat="server" OnInit="LoadLookup" SelectedValue='<%# DataBinder.Eval(Container.DataItem, "Color") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Qty">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Qty") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailColor___QtyE" runat="server" Columns="6" Text='<%# DataBinder.Eval(Container.DataItem, "Qty") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</div>
