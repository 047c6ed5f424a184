<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="LinkOtherSystem_LinkiNetLogaSetting.aspx.vb" Inherits="LinkOtherSystem_LinkiNetLogaSetting" %>
<html>
<head id="Head1" runat="server"><title>iNet - Loga</title></head>
<body>
<form id="mainForm" runat="server">
<div id="showContent" runat="server">
<h3><asp:Label ID="lblHeader" runat="server" /> <asp:Label ID="lblShopSetting" runat="server" /></h3>
<div id="dvUpdateText" runat="server"></div>
<table>
<tr><th><asp:Label ID="lblDescription" runat="server" /></th><th><asp:Label ID="lblValue" runat="server" /></th></tr>
<tr><td><asp:Label ID="lblURL" runat="server" /></td><td><asp:TextBox ID="txtURL" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblUserName" runat="server" /></td><td><asp:TextBox ID="txtUserName" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblPassword" runat="server" /></td><td><asp:TextBox ID="txtPassword" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblLogaCardID" runat="server" /></td><td><asp:TextBox ID="txtLogaCardID" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblDefaultAddMemberGroupID" runat="server" /></td><td><asp:DropDownList ID="cboDefaultMemberGroup" runat="server" /></td></tr>
</table>
<asp:Button ID="cmdSubmit" runat="server" />
<div id="dvErrorMsg" runat="server"></div>
</div>
</form>
</body>
</html>
