<%@ Page AutoEventWireup="false" Inherits="RalneTor.Galvador" %>
<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<html>
<head>
<title id="title1" runat="server"></title>
<span id="link1" runat="server"></span><span id="link2" runat="server"></span>
<script type="text/javascript">
function winOpen(url) { window.open(url, '_blank', 'width=700,height=500,scrollbars=yes,resizable=yes'); }
</script>
</head>
<body id="body1" runat="server">
<table id="MainTable" runat="server" width="100%" border="0" cellpadding="0" cellspacing="0">
  <tr>
    <td><a id="logo1_a" runat="server"><img id="logo1_img" runat="server" border="0" src="images/1.gif"></a></td>
    <td align="right">
      <table id="header1_navbar" runat="server" border="0"></table>
      <table id="header2_navbar" runat="server" border="0"></table>
      <a id="home" runat="server" href="Galvador.aspx">Home</a> | <a id="print" runat="server">Print</a>
    </td>
  </tr>
  <tr><td colspan="2"><img id="IdSlika" runat="server" border="0"></td></tr>
  <tr><td colspan="2"><table id="top_navbar" runat="server" border="0"></table></td></tr>
  <tr>
    <td valign="top" width="180">
      <table id="side1_navbar" runat="server" border="0"></table>
      <table id="side2_navbar" runat="server" border="0"></table>
      <table id="side3_navbar" runat="server" border="0"></table>
    </td>
    <td valign="top">
      <h1><asp:Label id="NaslovStr" runat="server" /></h1>
      <div><asp:Label id="hierarchy_string" runat="server" /></div>
      <table id="ContentTable" runat="server" width="100%" border="0">
        <tr>
          <td id="kolona1" runat="server"><asp:Label id="NaslovKol1" runat="server" CssClass="ktitle" /><table id="Kol1Table" runat="server" border="0"></table></td>
          <td id="kolona2" runat="server"><asp:Label id="NaslovKol2" runat="server" CssClass="ktitle" /><table id="Kol2Table" runat="server" border="0"></table></td>
          <td id="kolona3" runat="server"><asp:Label id="NaslovKol3" runat="server" CssClass="ktitle" /><table id="Kol3Table" runat="server" border="0"></table></td>
          <td id="probacel" runat="server"><asp:Label id="Label1" runat="server" /></td>
        </tr>
      </table>
    </td>
  </tr>
  <tr>
    <td colspan="2">
      <table id="bottom_navbar" runat="server" border="0"></table>
      <table id="footer_navbar" runat="server" border="0"></table>
      <img id="Img1" runat="server" src="images/1.gif" border="0">
    </td>
  </tr>
</table>
</body>
</html>
