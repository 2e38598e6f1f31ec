<%@ Page Language="C#" AutoEventWireup="true" Inherits="Candidate_CandidateLogin" %>
<%-- Candidate sign-in; written plainly (the markup was missing): the controls the code-behind uses. --%>
<!DOCTYPE html>
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server"><title>Candidate Login</title></head>
<body>
    <form id="loginform" runat="server">
        <asp:Label ID="spnLogin" runat="server" Text="Candidate Login"></asp:Label>
        <asp:Label ID="spnLogin1" runat="server"></asp:Label>
        <asp:Label ID="lbl" runat="server"></asp:Label>
        <asp:Label ID="lblError" runat="server" ForeColor="Red"></asp:Label>
        <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
            <asp:View ID="View1" runat="server">
                Corporate ID <asp:TextBox ID="txtCorporateId" runat="server"></asp:TextBox>
                <asp:Button ID="BtnFirstLogin" runat="server" Text="Login" OnClick="BtnFirstLogin_Click" />
            </asp:View>
            <asp:View ID="View2" runat="server">
                Vacancy Code <asp:TextBox ID="txtVacancyCode" runat="server"></asp:TextBox>
                <asp:Button ID="btnSecondLogin" runat="server" Text="Continue" OnClick="btnSecondLogin_Click" />
            </asp:View>
            <asp:View ID="View3" runat="server">
                <asp:Literal ID="Literal_content" runat="server"></asp:Literal>
                <asp:Button ID="btnThirdLogin" runat="server" Text="Continue" OnClick="btnThirdLogin_Click" />
            </asp:View>
            <asp:View ID="View4" runat="server">
                E-mail <asp:TextBox ID="txtEmail" runat="server"></asp:TextBox>
                <asp:Button ID="btnFourthLogin" runat="server" Text="Continue" OnClick="btnFourthLogin_Click" />
            </asp:View>
            <asp:View ID="View5" runat="server">
                <asp:Button ID="btnGenerateOTP" runat="server" Text="Generate OTP" OnClick="btnGenerateOTP_Click" />
                <asp:Button ID="BtnBack" runat="server" Text="Back" OnClick="BtnBack_Click" />
                OTP <asp:TextBox ID="txtOTP" runat="server"></asp:TextBox>
                <asp:Button ID="btnFifthLogin" runat="server" Text="Verify" OnClick="btnFifthLogin_Click" />
            </asp:View>
            <asp:View ID="View6" runat="server">
                PAN <asp:TextBox ID="Txt_PanNo" runat="server"></asp:TextBox>
                <asp:Label ID="lblNote" runat="server"></asp:Label>
                <asp:Button ID="btnSixthLogin" runat="server" Text="Continue" OnClick="btnSixthLogin_Click" />
            </asp:View>
        </asp:MultiView>
        <asp:HiddenField ID="hdnProviderName" runat="server" />
        <asp:HiddenField ID="hdnCall" runat="server" />
        <asp:HiddenField ID="hdnCode" runat="server" />
    </form>
</body>
</html>
