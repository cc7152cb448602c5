<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.LoginPage" %>
<%@ Register TagPrefix="nw" TagName="SiteHeader" Src="~/Controls/SiteHeader.ascx" %>
<html>
<head><title>Sign in</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<form id="LoginForm" runat="server">
<nw:SiteHeader ID="Header" runat="server" />
<table class="LoginBox" cellpadding="4">
  <tr><td>User name</td><td><asp:TextBox ID="UserName" runat="server" /></td></tr>
  <tr><td>Password</td><td><asp:TextBox ID="Password" runat="server" TextMode="Password" /></td></tr>
  <tr><td></td><td><asp:Button ID="SignIn" runat="server" Text="Sign in" /></td></tr>
</table>
<p class="Error"><asp:Literal ID="Message" runat="server" /></p>
</form>
</body>
</html>
