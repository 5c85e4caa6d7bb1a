<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="subscribe.aspx.vb" Inherits="data" %>
<!DOCTYPE html>
<html>
<head><title>Harbor Journeys - Newsletter</title></head>
<body>
<form id="form1" runat="server">
</form>
</body>
</html>
