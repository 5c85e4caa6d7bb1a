<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="index.aspx.vb" Inherits="index" %>
<!DOCTYPE html>
<html>
<head>
<title>Harbor Journeys</title>
<script type="text/javascript">
function status() { alert('This name and email are already on our newsletter list.'); }
function status1() { alert('This name and email are not on our newsletter list.'); }
</script>
</head>
<body>
<h1>Harbor Journeys</h1>
<form id="frmserver" runat="server">
<h2>Hot deals</h2>
<table>
<tr><th>From</th><th>To</th><th>Price</th></tr>
<tr><td><asp:Label ID="from1" runat="server" /></td><td><asp:Label ID="to1" runat="server" /></td><td><asp:Label ID="lblprice1" runat="server" /></td></tr>
<tr><td><asp:Label ID="from2" runat="server" /></td><td><asp:Label ID="to2" runat="server" /></td><td><asp:Label ID="lblprice2" runat="server" /></td></tr>
<tr><td><asp:Label ID="from3" runat="server" /></td><td><asp:Label ID="to3" runat="server" /></td><td><asp:Label ID="lblprice3" runat="server" /></td></tr>
<tr><td><asp:Label ID="from4" runat="server" /></td><td><asp:Label ID="to4" runat="server" /></td><td><asp:Label ID="lblprice4" runat="server" /></td></tr>
<tr><td><asp:Label ID="from5" runat="server" /></td><td><asp:Label ID="to5" runat="server" /></td><td><asp:Label ID="lblprice5" runat="server" /></td></tr>
<tr><td><asp:Label ID="from6" runat="server" /></td><td><asp:Label ID="to6" runat="server" /></td><td><asp:Label ID="lblprice6" runat="server" /></td></tr>
<tr><td><asp:Label ID="from7" runat="server" /></td><td><asp:Label ID="to7" runat="server" /></td><td><asp:Label ID="lblprice7" runat="server" /></td></tr>
<tr><td><asp:Label ID="from8" runat="server" /></td><td><asp:Label ID="to8" runat="server" /></td><td><asp:Label ID="lblprice8" runat="server" /></td></tr>
</table>
</form>
<h2>Newsletter</h2>
<form action="subscribe.aspx" method="post">
Name <input type="text" name="txtname" />
Email <input type="text" name="txtemail" />
<input type="radio" name="change" value="A" checked="checked" />Subscribe
<input type="radio" name="change" value="D" />Unsubscribe
<input type="submit" value="Send" />
</form>
<p><a href="feedback.aspx">Send us your feedback</a></p>
</body>
</html>
