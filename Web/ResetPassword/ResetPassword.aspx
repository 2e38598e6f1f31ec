<%@ Page Language="VB" AutoEventWireup="false" MaintainScrollPositionOnPostBack="true" ViewStateEncryptionMode="Always" ValidateRequestMode="Disabled" CodeFile="ResetPassword.aspx.vb" Inherits="ResetPassword" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="head" runat="server">
    <title></title>
    <meta name="viewport" content="width=device-width, initial-scale=1, maximum-scale=1">
     <script src="navbar_files/jquery-1.4.2.js?v=5.0" type="text/javascript"></script>
    <link href="App_Themes/main.css" rel="stylesheet" type="text/css" />
    <link href="navbar_files/common.css?v=7.2" rel="stylesheet" type="text/css" />
    
    <style type="text/css">
        .txtColor {
            background-color: white !important;
        }
    </style>
</head>
<body>
    <form id="form1" runat="server">
        <div class="container">
            <div class="forgotPasswordBox">
                <h3 class="singleTitle">Reset your password</h3>
                <div class="forgotBox">
                    <div>
                        <asp:Label ID="lblPasswordPolicies" runat="server"></asp:Label>

                        <p class="label" id="pComCode" runat="server">Company Code:&nbsp;</p>
                        <p class="label">
                            <strong>
                                <asp:Label ID="lblCompany" runat="server"></asp:Label></strong>
                        </p>
                        <div class="loginRow">
                            <p class="label" id="pUserName" runat="server">User Name :&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</p>
                            <p class="label">
                                <strong>
                                    <asp:Label ID="lblUserCode" runat="server"></asp:Label></strong>
                            </p>
                        </div>
                        <div class="loginRow">
                            <asp:TextBox ID="txtPassword" runat="server" class="ExtraINPUT labelText txtColor labelPWDbg" TextMode="Password" placeholder="Enter Password " MaxLength="20" ValidationGroup="ValidPass"></asp:TextBox>
                            <asp:TextBox ID="txtConfirmPassword" runat="server" class="ExtraINPUT labelText txtColor labelPWDbg" TextMode="Password" placeholder="Enter Confirm Password" MaxLength="20" ValidationGroup="ValidPass"></asp:TextBox>
                        </div>
                        <div class="loginRow">
                            <asp:Button ID="btnSave" runat="server" Text="Save Password" CssClass="input1 button" />
                        </div>
                        <div class="loginRow">
                            <asp:HyperLink ID="hlink1" runat="server" class="reLogin" NavigateUrl="~/login.aspx" Target="_parent">Click here to Re-Login</asp:HyperLink>

                        </div>
                        <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg" Text=""></asp:Label>
                        <asp:Label ID="lblMsg" runat="server" CssClass="DisMsg" Text=""></asp:Label>
                        <p class="note"></p>
                    </div>
                </div>
            </div>
            <asp:HiddenField ID="hdnIsChangePwdOnOTPBased" runat="server" />
        </div>
    </form>
</body>
</html>
