<%@ Page Language="vb" %>
<html>
<!-- greeting page -->
<body>
	<asp:Label id="lblHello" runat="server">Hello</asp:Label>
</body>
</html>
