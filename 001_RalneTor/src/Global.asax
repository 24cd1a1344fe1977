<%@ Application Inherits="RalneTor.Global" %>
