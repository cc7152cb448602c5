<%@ Page Inherits="DotNetNuke.Host.HostPage" %>
<%@ Register TagPrefix="portal" Namespace="DotNetNuke.Host" Assembly="DotNetNuke" %>
<%-- Stand-in portal page with two panes holding the program's two module controls, the OrderDetail and
     the OrderDetailColor lists (004's *_List0__.ascx, whose code-behinds inherit 002's CXWebDataForm).
     ModuleName is the module's name on the page, which the module uses as its layout column list.
     run-web.sh copies this page beside the module controls (004_NorthWindCXWeb/src/WebModules/NorthWind/). --%>
<!DOCTYPE html>
<html>
<head runat="server"><title>Portal</title><link rel="stylesheet" type="text/css" href="../../Styles.css" /></head>
<body>
<form id="Form" runat="server">
<portal:ModulePane ID="ContentPane" runat="server" ModuleName="OrderDetail_List__" ControlSrc="OrderDetail_List0__.ascx" />
<portal:ModulePane ID="BottomPane" runat="server" ModuleName="OrderDetailColor_List__" ControlSrc="OrderDetailColor_List0__.ascx" />
</form>
</body>
</html>
