<%@ Application Inherits="assignment3.Global" %>
