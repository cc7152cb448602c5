<%@ Control AutoEventWireup="false" Inherits="NorthWindCXWeb.PageTools" %>
<table class="PageTools" cellpadding="3" cellspacing="0">
  <tr>
    <td><asp:LinkButton ID="lnkSearch" runat="server" Text="Search" CausesValidation="false" /></td>
    <td><asp:LinkButton ID="lnkNew" runat="server" Text="New" CausesValidation="false" /></td>
    <td><asp:LinkButton ID="lnkShow" runat="server" Text="Show all" CausesValidation="false" /></td>
    <td><asp:LinkButton ID="lnkPrint" runat="server" Text="Print" CausesValidation="false" /></td>
    <td class="RecordCount"><asp:Literal ID="RecordCount" runat="server" /></td>
  </tr>
</table>
