<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="ChangePassword.aspx.cs" Inherits="ChangePassword" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>

<asp:Content ID="HeadContent" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
    <script src="navbar_files/ChangePassword.js" type="text/javascript"></script>
</asp:Content>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" Text=""></asp:Label>
            </h3>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
            <div class="">
                <asp:Image ID="Image1" runat="server" ImageUrl="~/Images/ico_right_arrow_20.gif" />
                Password should have combination of word,number and atleast one special character
                    ( @#$% etc. )
            </div>
            <div class="">
                <asp:Image ID="Image2" runat="server" ImageUrl="~/Images/ico_right_arrow_20.gif" />
                <asp:Label ID="lblExpiry" runat="server"></asp:Label>
            </div>
            <div class="">
                <asp:Image ID="Image3" runat="server" ImageUrl="~/Images/ico_right_arrow_20.gif" />
                <asp:Label ID="lbllength" runat="server"></asp:Label>
            </div>
            <div class="">
                <asp:Image ID="Image4" runat="server" ImageUrl="~/Images/ico_right_arrow_20.gif" />
                <asp:Label ID="lblLastChange" runat="server"></asp:Label>
            </div>
        </div>

        <div class="leaveBox">
            <div class="leaveRow divwidth">
                <div class="leaveLabel">
                    <asp:Label runat="server" Text="Enter Current Password " ID="lblSwipeTypeDisp"></asp:Label>
                </div>
                <div class="leaveInput">
                    <asp:TextBox ID="txtCurrentPass" runat="server" TextMode="Password" MaxLength="100"></asp:TextBox>
                    <input type="hidden" id="hEnSa" name="hEnSa" runat="server" />
                </div>
            </div>
            <div class="leaveRow divwidth">
                <div class="leaveLabel">
                    <asp:Label runat="server" Text="Enter New Password " ID="Label1"></asp:Label>
                </div>
                <div class="leaveInput">
                    <asp:TextBox ID="TxtNewPasswrod" runat="server" TextMode="Password" MaxLength="100"></asp:TextBox>
                    <ajaxToolkit:PasswordStrength ID="TxtNewPasswrod_PasswordStrength" runat="server"
                        TargetControlID="TxtNewPasswrod" DisplayPosition="RightSide" StrengthIndicatorType="BarIndicator"
                        PreferredPasswordLength="15" HelpStatusLabelID="TextBox2_HelpLabel"
                        StrengthStyles="BarIndicator_TextBox2_weak;BarIndicator_TextBox2_average;BarIndicator_TextBox2_good"
                        BarBorderCssClass="BarBorder_TextBox2" MinimumNumericCharacters="1" MinimumSymbolCharacters="1"
                        TextStrengthDescriptions="Very Poor;Weak;Average;Strong;Excellent"
                        RequiresUpperAndLowerCaseCharacters="true" />
                </div>
            </div>
            <div class="leaveRow divwidth">
                <div class="leaveLabel">
                    <asp:Label runat="server" Text="Re-enter New Password " ID="Label2"></asp:Label>
                </div>
                <div class="leaveInput">
                    <asp:TextBox ID="TxtReNewPasswrod" runat="server" TextMode="Password" MaxLength="100"></asp:TextBox>
                </div>
            </div>
            <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg"></asp:Label>
            <asp:Label ID="lblMsg" runat="server"></asp:Label>
            <div class="leaveButton">
                <asp:Button CssClass="input1 bgbutton" ID="btnSave" runat="server" OnClientClick="return ValidateForm();" Text="Save" ValidationGroup="groupSave" OnClick="btnSave_Click" />
                <asp:HyperLink ID="hlink1" runat="server" class="hplinkCol" NavigateUrl="~/login.aspx" Target="_parent">click here to Re-Login</asp:HyperLink>
            </div>
        </div>
    </div>

</asp:Content>
