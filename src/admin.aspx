<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="admin.aspx.vb" Inherits="admin" %>
<!DOCTYPE html>
<html>
<head><title>Harbor Journeys - Admin</title></head>
<body>
<form id="form1" runat="server">
<h1>Admin log in</h1>
<p>User name <asp:TextBox ID="txt_UserName" runat="server" /></p>
<p>Passcode <asp:TextBox ID="txt_Password" runat="server" /></p>
<asp:Button ID="btnLogin" runat="server" Text="Log in" />
</form>
</body>
</html>
