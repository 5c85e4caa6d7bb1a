<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="Adminhotdeals.aspx.vb" Inherits="hotdeals" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><title>Harbor Journeys - Hot deals</title></head>
<body>
<form id="form1" runat="server">
<p><asp:LinkButton ID="btnNews" runat="server" Text="Newsletter" /> | <asp:LinkButton ID="BTNLOGOUT" runat="server" Text="Log out" /></p>
<table>
<tr><th>From</th><th>To</th><th>Price</th></tr>
<tr><td><asp:TextBox ID="txtfrom1" runat="server" /></td><td><asp:TextBox ID="txtto1" runat="server" /></td><td><asp:TextBox ID="txtprice1" runat="server" /></td></tr>
<tr><td><asp:TextBox ID="txtfrom2" runat="server" /></td><td><asp:TextBox ID="txtto2" runat="server" /></td><td><asp:TextBox ID="txtprice2" runat="server" /></td></tr>
<tr><td><asp:TextBox ID="txtfrom3" runat="server" /></td><td><asp:TextBox ID="txtto3" runat="server" /></td><td><asp:TextBox ID="txtprice3" runat="server" /></td></tr>
<tr><td><asp:TextBox ID="txtfrom4" runat="server" /></td><td><asp:TextBox ID="txtto4" runat="server" /></td><td><asp:TextBox ID="txtprice4" runat="server" /></td></tr>
<tr><td><asp:TextBox ID="txtfrom5" runat="server" /></td><td><asp:TextBox ID="txtto5" runat="server" /></td><td><asp:TextBox ID="txtprice5" runat="server" /></td></tr>
<tr><td><asp:TextBox ID="txtfrom6" runat="server" /></td><td><asp:TextBox ID="txtto6" runat="server" /></td><td><asp:TextBox ID="txtprice6" runat="server" /></td></tr>
<tr><td><asp:TextBox ID="txtfrom7" runat="server" /></td><td><asp:TextBox ID="txtto7" runat="server" /></td><td><asp:TextBox ID="txtprice7" runat="server" /></td></tr>
<tr><td><asp:TextBox ID="txtfrom8" runat="server" /></td><td><asp:TextBox ID="txtto8" runat="server" /></td><td><asp:TextBox ID="txtprice8" runat="server" /></td></tr>
</table>
<asp:Button ID="btnSubmit" runat="server" Text="Update" />
<asp:Label ID="Label1" runat="server" />
</form>
</body>
</html>
