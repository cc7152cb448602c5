<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.OrderDetailForm" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Order detail</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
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
  <tr><td class="FieldCaption">Order ID</td><td><asp:TextBox ID="OrderDetail___OrderIDX" runat="server" ReadOnly="true" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Product ID</td><td><asp:DropDownList ID="OrderDetail___ProductIDX" runat="server" OnInit="LoadLookup" /></td></tr>
  <tr><td class="FieldCaption">Unit Price</td><td><asp:TextBox ID="OrderDetail___UnitPriceX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Quantity</td><td><asp:TextBox ID="OrderDetail___QuantityX" runat="server" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Discount</td><td><asp:TextBox ID="OrderDetail___DiscountX" runat="server" Columns="10" /></td></tr>
</table>
<cx:CXTabControl ID="tabGrid" runat="server">
  <asp:ListItem Value="dgOrderDetailSN" Text="Serial numbers" Selected="True" />
  <asp:ListItem Value="dgOrderDetailColor" Text="Colours" />
</cx:CXTabControl>
<nw:HostDataGrid ID="dgOrderDetailSN" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:TextBox ID="OrderDetailSN___SerialNumber___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "SerialNumber") %>' /><asp:TextBox ID="OrderDetailSN___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetailSN___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailSN___SerialNumber___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "SerialNumber") %>' /><asp:TextBox ID="OrderDetailSN___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetailSN___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" ObjectPropertyName="OrderDetailSNs" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="SerialNumber">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "SerialNumber") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailSN___SerialNumberE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "SerialNumber") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
<nw:HostDataGrid ID="dgOrderDetailColor" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "OrderDetailColorForm.aspx?" + "LineID=" + DataBinder.Eval(Container.DataItem, "LineID") + "&" + "ProductID=" + DataBinder.Eval(Container.DataItem, "ProductID") + "&" + "OrderID=" + DataBinder.Eval(Container.DataItem, "OrderID") %>' /><asp:TextBox ID="OrderDetailColor___LineID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "LineID") %>' /><asp:TextBox ID="OrderDetailColor___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetailColor___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailColor___LineID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "LineID") %>' /><asp:TextBox ID="OrderDetailColor___ProductID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "ProductID") %>' /><asp:TextBox ID="OrderDetailColor___OrderID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "OrderID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" ObjectPropertyName="OrderDetailColors" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <cx:CXDropDownColumn SortExpression="Color" DataField="Color" ControlKey="OrderDetailColor___Color" />
        <asp:TemplateColumn SortExpression="Qty">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Qty") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="OrderDetailColor___QtyE" runat="server" Columns="8" Text='<%# DataBinder.Eval(Container.DataItem, "Qty") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
