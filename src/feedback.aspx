<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="feedback.aspx.vb" Inherits="feedback1" ValidateRequest="false" %>
<!DOCTYPE html>
<html>
<head><title>Harbor Journeys - Feedback</title></head>
<body>
<h1>Feedback</h1>
<form id="f1" runat="server">
<p>Name <input type="text" id="name" runat="server" /></p>
<p>Company Name <input type="text" id="txtcompany" runat="server" /></p>
<p>Address <textarea id="txtAddress" runat="server"></textarea></p>
<p>City <input type="text" id="txtCity" runat="server" /></p>
<p>State <input type="text" id="txtstate" runat="server" /></p>
<p>Phone <input type="text" id="txtPhone" runat="server" /></p>
<p>Mobile <input type="text" id="txtMobile" runat="server" /></p>
<p>Fax <input type="text" id="txtFax" runat="server" /></p>
<p>Email <input type="text" id="txtemail" runat="server" /></p>
<p>Query <textarea id="txtQuery" runat="server"></textarea></p>
<p>Comments <textarea id="txtComments" runat="server"></textarea></p>
<asp:Button ID="btn" runat="server" Text="Send" />
</form>
</body>
</html>
