<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.ShowError" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<html>
<head><title>Application Error</title><link rel="stylesheet" type="text/css" href="Styles.css" /></head>
<body>
<form id="ErrorForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<h1 class="PageTitle"><asp:Literal ID="PageTitle" runat="server" /></h1>
<div class="PageError"><asp:Literal ID="PageError" runat="server" /></div>
</form>
</body>
</html>
