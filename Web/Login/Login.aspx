<%@ Page Language="VB" AutoEventWireup="false" CodeFile="Login.aspx.vb" Inherits="Login" EnableViewState="true" ViewStateEncryptionMode="Always" ValidateRequest="false" MaintainScrollPositionOnPostBack="true" %>

<%@ Register Src="~/UserControls/UserAgreement.ascx" TagName="useragreement" TagPrefix="uc" %>
<%@ Register Src="~/UserControls/PrivacyPolicy.ascx" TagName="PrivacyPolicy" TagPrefix="uc" %>
<%@ Register Src="~/UserControls/Disclaimer.ascx" TagName="Disclaimer" TagPrefix="uc" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="asp" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html lang="en" xml:lang="en" xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
    <meta name="google" content="notranslate" />
    <meta http-equiv="Content-Language" content="en" />
    <meta name="viewport" content="width=device-width, initial-scale=1, maximum-scale=1" />
    <link href="navbar_files/bootstrap.css?v=5.0" rel="stylesheet" type="text/css" />
    <link href="navbar_files/fontawesome.min.css?v=5.0" rel="stylesheet" type="text/css" />
    <link href="navbar_files/login.css?v=6.0" rel="stylesheet" type="text/css" />
    
    <script src="navbar_files/jquery-3.2.1.min.js?v=5.0" type="text/javascript"></script>
    <script src="navbar_files/SpineLapp.js?v=5.0" type="text/javascript"></script>
    <link href="navbar_files/common.css?v=7.2" rel="stylesheet" type="text/css" />
    <title>Login Page</title>
</head>

<body>

    <form id="form1" runat="server" class="login100-form validate-form" autocomplete="off">
                    <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>
                    <asp:UpdatePanel ID="UpdatePanel1" runat="server">

                <Triggers>
                    <asp:PostBackTrigger ControlID="btnLogin" />
                </Triggers>

                <ContentTemplate>
                    <span class="login100-form-title p-b-12">
                        <asp:Label ID="lblLoginTitle" runat="server" Text="Spine HR Login"></asp:Label>
                    </span><span style="display: block; text-align: center">
                        <img id="clLogo" runat="server" style="width: 250px; height: 65px" alt="Logo" />
                        
                    </span>
                    <div class="wrap-input100 validate-input m-t-40 m-b-35">
                        <asp:DropDownList ID="dpComp" runat="server" name="cmpnyId" Style="border: none" CssClass="input100 empCodeDD has-val"></asp:DropDownList>
                        <asp:TextBox ID="txtCompCode" runat="server" data-placeholder="Company Code" class="input100 has-val" MaxLength="10" ValidationGroup="ValidPass"></asp:TextBox>
                        <span class="focus-input100" data-placeholder="Company Code"></span>
                    </div>
                    <div class="wrap-input100 validate-input m-b-35" data-validate="Enter username">
                        <asp:TextBox ID="userid" runat="server" CssClass="input100 has-val" type="text"></asp:TextBox>
                        <span class="focus-input100" data-placeholder="User name"></span>
                    </div>
                    <div id="loginDiv" runat="server">
                        <div class="wrap-input100 validate-input m-b-35" data-validate="Enter password">
                            <asp:TextBox ID="pwd" TextMode="Password" runat="server" class="input100 has-val"></asp:TextBox>
                            <span class="focus-input100" data-placeholder="Password"></span>
                        </div>
                        <asp:Panel ID="pnlCaptcha" runat="server">
                            <asp:UpdatePanel ID="updatePanelCaptcha" runat="server">
                                <ContentTemplate>
                                    <fieldset style="box-shadow: 0px 0px 1px 2px #808080;">
                                        <table style="padding: 5px; border-spacing: 0px">
                                            <tr>
                                                <td style="padding: 5px 0;">
                                                    <div class="wrap-input100 validate-input" style="margin-bottom: 0px">
                                                        <asp:TextBox ID="txtCaptchaCode" runat="server" Width="100px" MaxLength="8" />
                                                    </div>
                                                </td>
                                                <td style="padding-left: 5px;">
                                                    <asp:Image ID="imageCaptcha" runat="server"></asp:Image>
                                                </td>
                                                <td style="padding-left: 5px;">
                                                    <asp:ImageButton ID="imgBtnRefreshCaptcha" runat="server" Height="18px" ToolTip="Regenerate Captcha Code" ImageUrl="~/images/resend.png" AlternateText="Refresh" />
                                                </td>
                                            </tr>
                                        </table>
                                    </fieldset>
                                </ContentTemplate>
                            </asp:UpdatePanel>
                        </asp:Panel>
                        <div class="container-login100-form-btn">
                            <asp:Button ID="btnLogin" runat="server" CssClass="login100-form-btn" Text="Login" OnClientClick="return ValidateForm()" />

                              <asp:Button ID="btnCandidateLogin" runat="server" CssClass="button buttonBlue" style="margin-top: 10px;background: chocolate !important; font-size:15px; border-bottom: chocolate !important; color:white; width:100%; height:45%;border-radius:25px; margin-right:0px; padding-bottom:12px; padding-top:12px;" Text="Candidate Login" Visible="false" OnClick="btnCandidateLogin_Click" />
                        </div>
                        <asp:Panel ID="pnlExternalLogin" runat="server" Visible="false">
                            <p class="subtitle fancy"><span class="spnOr">OR</span></p>
                            <div id="divExternalLoginIcons" style="text-align: center;">
                                <asp:ImageButton ID="btnGoogle" runat="server" ImageUrl="images/google.png" CssClass="external-signin" AlternateText="Sign in with Google" OnClick="GoogleBtn_Click" />
                                <asp:ImageButton ID="btnAzureAD" runat="server" ImageUrl="images/microsoftlogo.png" CssClass="external-signinazure" AlternateText="Sign in with AzureAD" OnClick="btnAzureAD_Click" />
                                
                            </div>
                        </asp:Panel>
                        <div style="height: 25px;">
                            <asp:Label ID="lblErrMsg" runat="server" CssClass="warning" Width="100%" Text=""></asp:Label>
                        </div>
                        <div>
                            <asp:CheckBox ID="chkRememberMe" runat="server" Text="&nbsp;Remember Me" Style="font-weight: normal !important;" />
                            <ul class="login-more p-t-20">
                                <li class="m-b-8"><span class="txt1">Forgot </span>
                                    <a href="#" class="txt2">
                                        <asp:LinkButton ID="lnkForgotPass" runat="server" CssClass="txt2">Password ?</asp:LinkButton>
                                    </a>
                                    <asp:LinkButton ID="lnkUserAgreement" runat="server" Text="User Agreement" style="color: #271c79 !important;"></asp:LinkButton>
                                        <asp:ModalPopupExtender ID="lnkUserAgreement_ModalPopupExtender" Enabled="True" TargetControlID="lnkUserAgreement" BackgroundCssClass="modalBackground"
                                        runat="server" PopupControlID="PanelUA">
                                    </asp:ModalPopupExtender>
                                    |
                                        <asp:LinkButton ID="lnkPrivacyPolicy" runat="server" Text="Privacy Policy" style="color: #271c79 !important;"></asp:LinkButton>
                                        <asp:ModalPopupExtender ID="lnkPrivacyPolicy_ModalPopupExtender" Enabled="True" TargetControlID="lnkPrivacyPolicy" BackgroundCssClass="modalBackground"
                                        runat="server" PopupControlID="PanelPP">
                                    </asp:ModalPopupExtender>
                                    |
                                        <asp:LinkButton ID="lnkDisclaimer" runat="server" Text="Disclaimer" style="color: #271c79 !important;"></asp:LinkButton>
                                        <asp:ModalPopupExtender ID="lnkDisclaimer_ModalPopupExtender" Enabled="True" TargetControlID="lnkDisclaimer" BackgroundCssClass="modalBackground"
                                        runat="server" PopupControlID="PanelDIS">
                                    </asp:ModalPopupExtender>

                                    <asp:Label ID="lblUserkKey" runat="server"></asp:Label>
                            </ul>
                        </div>
                    </div>
                    <div id="firstPass" runat="server">
                        <div class="wrap-input100 validate-input m-b-35" data-validate="Current Password">
                            <asp:TextBox ID="txtCurrentPass" TextMode="Password" runat="server" class="input100 has-val"></asp:TextBox>
                            <span class="focus-input100" data-placeholder="Current Password"></span>
                        </div>
                        <div class="wrap-input100 validate-input m-b-35" data-validate="New Password">
                            <asp:TextBox ID="txtNewpwd" TextMode="Password" runat="server" class="input100 has-val"></asp:TextBox>
                            <span class="focus-input100" data-placeholder="New Password"></span>
                        </div>
                        <div class="wrap-input100 validate-input m-b-35" data-validate="Re-enter Password">
                            <asp:TextBox ID="txtReEnterpwd" TextMode="Password" runat="server" class="input100 has-val"></asp:TextBox>
                            <span class="focus-input100" data-placeholder="Re-enter Password"></span>
                        </div>

                        <div class="container-login100-form-btn">
                            <asp:Button ID="BtnFirstLogin" runat="server" CssClass="login100-form-btn" Text="Login" OnClientClick="return ValidateFormfirstPass()" />
                        </div>

                        <div class="padBottom" style="height: 25px;">
                            <asp:Label ID="lblErrorMsg1" runat="server" CssClass="warning" Width="100%" Text=""></asp:Label>
                        </div>
                        <div class="pwdplicyDIV" id="Pwdpolicy" runat="server">
                        </div>
                    </div>

                    <div id="divOtpPass" runat="server">
                        <div>
                            <asp:ImageButton runat="server" ImageUrl="~/images/remove1.png" AlternateText="Close" ToolTip="Close" Style="float: right;width: 25px;" OnClick="otppassClose_Click" />
                        </div>
                        <div>
                            <asp:Label ID="lblOTPHeader" runat="server"></asp:Label>
                        </div>
                        <table>
                            <tr>
                                <td>
                                    <asp:TextBox ID="txtOTPPass" runat="server" CssClass="input" Style="border: 1px solid #ddd; background-color: white;" Width="120px" MaxLength="8"></asp:TextBox>
                                                    </td>
                                                    <td style="padding-left: 5px;">
                                                        <asp:ImageButton ID="imgbtnOTPResend" runat="server" AlternateText="Resend" ToolTip="Resend OTP" Height="20px" ImageUrl="~/images/resend.png" />
                                </td>
                            </tr>
                        </table>
                        <div>
                            <asp:Button ID="btnSubmit" runat="server" CssClass="button buttonBlue otpPassSumbitBtn" OnClientClick="return validateOTP()" Text="Authenticate" />
                        </div>
                        <div>
                            <asp:Label ID="lblOTPMsg" runat="server"></asp:Label>
                        </div>
                    </div>

                    <asp:HiddenField ID="hdnEnableAutoUpgradation" runat="server" />
                    <asp:HiddenField ID="hdnIsMobileMarkInOut" runat="server" Value="0" />
                    <asp:HiddenField ID="hdnSetOTPAuthentication" runat="server" Value="N" />
                        <input type="hidden" id="hEnSa" runat="server" name="hEnSa" />
                        
                        <asp:Panel ID="PanelUA" runat="server" Style="display: none" ScrollBars="Auto" CssClass="modalPopup">
                            <uc:useragreement ID="spnUserAgreement" runat="server" />
                        </asp:Panel>

                
                        <asp:Panel ID="PanelPP" runat="server" Style="display: none" ScrollBars="Auto" CssClass="modalPopup">
                            <uc:PrivacyPolicy ID="spnPrivacyPolicy" runat="server" />
                        </asp:Panel>

                
                        <asp:Panel ID="PanelDIS" runat="server" Style="display: none" ScrollBars="Auto" CssClass="modalPopup">
                            <uc:Disclaimer ID="spnDisclaimer" runat="server" />
                        </asp:Panel>

                        </ContentTemplate>
                    </asp:UpdatePanel>
                </form>
</body>
</html>
