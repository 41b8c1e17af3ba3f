<%@ Page Language="C#" AutoEventWireup="false" Inherits="ErrorForm" %>
<!DOCTYPE html>
<html>
<head>
    <title>Error</title>
</head>
<body>
    <h3>Error</h3>
    <asp:Label ID="lblMessage" runat="server" />
</body>
</html>
