<%@ Page Language="C#" AutoEventWireup="true" CodeFile="TestPage.aspx.cs" Inherits="TestPage" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title></title>
</head>
<body>
    <form id="form1" runat="server">
    <div id="divPanel" runat="server" visible="false">
        <asp:Button ID="button1" runat="server" Visible="false" Text="Add timesheet" OnClick="button1_Click" />
        <asp:Button ID="button2" runat="server" Visible="false" Text="Add daily details" OnClick="button2_Click" />
        <asp:Button ID="button3" runat="server" Visible="false" Text="View details" OnClick="button3_Click" />
        <asp:Button ID="button4" runat="server" Visible="false" Text="Submit timesheet" OnClick="button4_Click" />
        <asp:Button ID="button6" runat="server" Visible="false" Text="Download Payslip" OnClick="button6_Click" />
        <asp:Button ID="button7" runat="server" Visible="false" Text="Download Tax" OnClick="button7_Click" />
        <asp:Button ID="button5" runat="server" Visible="false" OnClientClick="see2()" Text="Alert" />
        <asp:TextBox ID="txtDisp" runat="server" Visible="false"></asp:TextBox>
    </div>
    </form>
</body>
</html>
