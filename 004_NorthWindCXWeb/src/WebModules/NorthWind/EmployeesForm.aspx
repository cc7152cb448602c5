<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.EmployeesForm" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<%@ Register TagPrefix="nw" TagName="PageTools" Src="~/Controls/PageTools.ascx" %>
<%@ Register TagPrefix="cx" Namespace="VelreLor.ASPNet.WebControls" Assembly="VelreLor.ASPNet.WebControls" %>
<%@ Register TagPrefix="nw" Namespace="NorthWindCXWeb" Assembly="NorthWindCXWeb" %>
<html>
<head><title>Employee</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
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
  <tr><td class="FieldCaption">Employee ID</td><td><asp:TextBox ID="Employees___EmployeeIDX" runat="server" ReadOnly="true" Columns="10" /></td></tr>
  <tr><td class="FieldCaption">Last Name</td><td><asp:TextBox ID="Employees___LastNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">First Name</td><td><asp:TextBox ID="Employees___FirstNameX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Title</td><td><asp:TextBox ID="Employees___TitleX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Title Of Courtesy</td><td><asp:TextBox ID="Employees___TitleOfCourtesyX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Birth Date</td><td><cx:DatePicker ID="Employees___BirthDateX" runat="server" /></td></tr>
  <tr><td class="FieldCaption">Hire Date</td><td><cx:DatePicker ID="Employees___HireDateX" runat="server" /></td></tr>
  <tr><td class="FieldCaption">Address</td><td><asp:TextBox ID="Employees___AddressX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">City</td><td><asp:TextBox ID="Employees___CityX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Region</td><td><asp:TextBox ID="Employees___RegionX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Postal Code</td><td><asp:TextBox ID="Employees___PostalCodeX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Country</td><td><asp:TextBox ID="Employees___CountryX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Home Phone</td><td><asp:TextBox ID="Employees___HomePhoneX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Extension</td><td><asp:TextBox ID="Employees___ExtensionX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Photo</td><td><asp:TextBox ID="Employees___PhotoX" runat="server" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Notes</td><td><cx:HtmlEditor ID="Employees___NotesX" runat="server" Rows="4" Columns="40" /></td></tr>
  <tr><td class="FieldCaption">Reports To</td><td><asp:DropDownList ID="Employees___ReportsToX" runat="server" OnInit="LoadLookup" /></td></tr>
</table>
</nw:HostForm>
</body>
</html>
