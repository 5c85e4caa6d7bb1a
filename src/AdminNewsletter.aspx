<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="AdminNewsletter.aspx.vb" Inherits="AdminNewsletter" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><title>Harbor Journeys - Newsletter</title></head>
<body>
<form id="form1" runat="server">
<p><asp:LinkButton ID="btnupdate" runat="server" Text="Hot deals" /> | <asp:LinkButton ID="BTNLOGOUT" runat="server" Text="Log out" /></p>
<asp:GridView ID="grvnewsletter" runat="server" AutoGenerateColumns="false">
<Columns>
<asp:TemplateField HeaderText="Name">
<ItemTemplate><asp:Literal runat="server" Mode="Encode" Text='<%# Eval("name") %>' /></ItemTemplate>
<EditItemTemplate><asp:TextBox ID="txtname" runat="server" Text='<%# Eval("name") %>' /></EditItemTemplate>
</asp:TemplateField>
<asp:TemplateField HeaderText="Email">
<%-- lnkupdate holds the row's id for RowUpdating and RowDeleting. The grid's commands come from the
     CommandField, whose links carry the row index: Mono's GridView takes a button's non-empty
     CommandArgument as the row index. --%>
<ItemTemplate><asp:Literal runat="server" Mode="Encode" Text='<%# Eval("email") %>' />
<asp:LinkButton ID="lnkupdate" runat="server" Visible="false" CommandArgument='<%# Eval("id") %>' /></ItemTemplate>
<EditItemTemplate><asp:TextBox ID="txtemail" runat="server" Text='<%# Eval("email") %>' />
<asp:LinkButton ID="lnkupdate" runat="server" Visible="false" CommandArgument='<%# Eval("id") %>' /></EditItemTemplate>
</asp:TemplateField>
<asp:CommandField ShowEditButton="true" ShowDeleteButton="true" />
</Columns>
</asp:GridView>
</form>
</body>
</html>
