<%@ Page AutoEventWireup="false" Inherits="RalneTor.WebForm2" %>
<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<html>
<head><title>Catalogue export</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:Button id="Button1" runat="server" Text="Export the catalogue to Excel" />
</form>
</body>
</html>
