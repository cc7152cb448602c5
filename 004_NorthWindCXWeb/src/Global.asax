<%@ Application Inherits="NorthWindCXWeb.Global" %>
