<%@ Page Language="C#" AutoEventWireup="true" CodeFile="LogOff.aspx.cs" Inherits="LogOff" %>

<!DOCTYPE html>
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server"><title>Log off</title></head>
<body>
    <p id="pLogOff">You have been logged off.</p>
    <a id="lnkLogin" href="Login.aspx">Login again</a>
</body>
</html>
