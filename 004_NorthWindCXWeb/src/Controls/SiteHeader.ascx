<%@ Control AutoEventWireup="false" Inherits="NorthWindCXWeb.SiteHeader" %>
<table class="SiteHeader" width="100%" cellpadding="4" cellspacing="0">
  <tr>
    <td class="SiteHeaderTitle"><asp:Literal ID="HeaderImage" runat="server" /> <asp:Literal ID="HeaderCaption" runat="server" /></td>
    <td class="SiteHeaderLinks" align="right"><asp:HyperLink ID="HomeLink" runat="server" Text="Home" /> <asp:LinkButton ID="SignOut" runat="server" Text="Sign out" CausesValidation="false" /></td>
  </tr>
</table>
