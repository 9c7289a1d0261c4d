<%@ Page AutoEventWireup="false" Inherits="assignment3.guest" %>
<!DOCTYPE html>
<html>
<head>
    <title>Guest</title>
</head>
<body>
    <form id="Form1" method="post" runat="server">
        <p>This is the guest page.</p>
    </form>
</body>
</html>
