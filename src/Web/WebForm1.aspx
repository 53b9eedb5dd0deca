<%@ Page language="c#" Inherits="Sample.WebForm1" AutoEventWireup="false" %>
<html>
<head><meta charset="utf-8"><title>WebForm1</title></head>
<body>
<form id="Form1" method="post" runat="server">
<asp:TextBox id="FileName" runat="server" />
<asp:DropDownList id="cmbNENDO" runat="server" DataSource="<%# dataSet11 %>" DataMember="診察年一覧" DataTextField="診察年" DataValueField="診察番号" />
</form>
</body>
</html>
