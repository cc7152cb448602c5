<%@ Page AutoEventWireup="false" Inherits="NorthWindCXWeb.ARViewer" %>
