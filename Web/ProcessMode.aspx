<%@ Page Language="C#" AutoEventWireup="true" CodeFile="ProcessMode.aspx.cs" Inherits="ProcessMode" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server"><title>No access</title>
</head>
<body class='pageOffline'>
    <div class='titleOffline'>
        Process Mode
    </div>
    <div class='divOffline'>
        The web page you are trying to access is not available due to Process mode.
        <br />
        <asp:Label ID="lblProcessMode" runat="server"></asp:Label>
        <br /><br />
        <asp:HyperLink ID="HyperLink1" runat="server" Font-Underline="False" ForeColor="#3B48F3" NavigateUrl="~/homepage.aspx" Target="_parent">Go to Home</asp:HyperLink>
    </div>
    <div class='divImageOffline'>
    </div>
</body>
</html>
