<%@ Page Language="VB" CodeFile="Default.aspx.vb" Inherits="_Default" %>
<html>
<body>
	<form id="form1" runat="server">Welcome</form>
</body>
</html>
