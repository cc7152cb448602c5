<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.EmployeesList" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Employees</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<nw:HostForm id="PageForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<nw:PageTools ID="PageTool" runat="server" PageSize="3" />
<cx:CXSearch ID="cxsSearch" runat="server" />
<nw:HostDataGrid ID="dgEmployees" runat="server" AutoGenerateColumns="false" AllowSorting="true" CellPadding="3" PagerStyle-Mode="NumericPages">
      <Columns>
        <asp:TemplateColumn>
          <ItemTemplate><asp:HyperLink runat="server" CssClass="RecordLink" Text="Open" NavigateUrl='<%# "EmployeesForm.aspx?" + "EmployeeID=" + DataBinder.Eval(Container.DataItem, "EmployeeID") %>' /><asp:TextBox ID="Employees___EmployeeID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "EmployeeID") %>' /></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___EmployeeID___" runat="server" style="display:none" Text='<%# DataBinder.Eval(Container.DataItem, "EmployeeID") %>' /></EditItemTemplate>
          <FooterTemplate><asp:LinkButton runat="server" OnClick="OnAddNewRow" Text="Add a row" CausesValidation="false" /></FooterTemplate>
        </asp:TemplateColumn>
        <asp:EditCommandColumn />
        <asp:ButtonColumn CommandName="Delete" />
        <asp:TemplateColumn SortExpression="EmployeeID">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "EmployeeID") %></ItemTemplate>
          <EditItemTemplate><%# DataBinder.Eval(Container.DataItem, "EmployeeID") %></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="LastName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "LastName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___LastNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "LastName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="FirstName">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "FirstName") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___FirstNameE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "FirstName") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Title">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Title") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___TitleE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Title") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="TitleOfCourtesy">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "TitleOfCourtesy") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___TitleOfCourtesyE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "TitleOfCourtesy") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="BirthDate">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "BirthDate", "{0:d}") %></ItemTemplate>
          <EditItemTemplate><cx:DatePicker ID="Employees___BirthDateE" runat="server" SelectedDate='<%# DataBinder.Eval(Container.DataItem, "BirthDate") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="HireDate">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "HireDate", "{0:d}") %></ItemTemplate>
          <EditItemTemplate><cx:DatePicker ID="Employees___HireDateE" runat="server" SelectedDate='<%# DataBinder.Eval(Container.DataItem, "HireDate") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Address">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Address") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___AddressE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Address") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="City">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "City") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___CityE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "City") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Region">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Region") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___RegionE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Region") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="PostalCode">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "PostalCode") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___PostalCodeE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "PostalCode") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Country">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Country") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___CountryE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Country") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="HomePhone">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "HomePhone") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___HomePhoneE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "HomePhone") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Extension">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Extension") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___ExtensionE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Extension") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Photo">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Photo") %></ItemTemplate>
          <EditItemTemplate><asp:TextBox ID="Employees___PhotoE" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "Photo") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <asp:TemplateColumn SortExpression="Notes">
          <ItemTemplate><%# DataBinder.Eval(Container.DataItem, "Notes") %></ItemTemplate>
          <EditItemTemplate><cx:HtmlEditor ID="Employees___NotesE" runat="server" Rows="3" Text='<%# DataBinder.Eval(Container.DataItem, "Notes") %>' /></EditItemTemplate>
        </asp:TemplateColumn>
        <cx:CXDropDownColumn SortExpression="ReportsTo" DataField="ReportsTo" ControlKey="Employees___ReportsTo" />
      </Columns>
    </nw:HostDataGrid>
</nw:HostForm>
</body>
</html>
