<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="VirtualIdCard" %>
<%-- The employee's virtual ID card; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:HiddenField ID="hdnBloodGrp" runat="server" /><asp:HiddenField ID="hdnCmpAdd" runat="server" /><asp:HiddenField ID="hdnCmpEmail_No" runat="server" />
    <asp:HiddenField ID="hdnCmpLogo" runat="server" /><asp:HiddenField ID="hdnCmpName" runat="server" /><asp:HiddenField ID="hdnDept" runat="server" />
    <asp:HiddenField ID="hdnDesign" runat="server" /><asp:HiddenField ID="hdnEmpCodeName" runat="server" /><asp:HiddenField ID="hdnEmpGender" runat="server" />
    <asp:HiddenField ID="hdnEmpPhoto" runat="server" /><asp:HiddenField ID="hdnBranch" runat="server" /><asp:HiddenField ID="hdnOfficeNo" runat="server" />
    <asp:HiddenField ID="hdnJoiningDate" runat="server" />
    <div id="divMainBody" runat="server" class="idcard">
        <asp:Image ID="imgLogo" runat="server" Visible="false" Height="40" />
        <h4><asp:Label ID="lblComapnyName" runat="server"></asp:Label></h4>
        <asp:Image ID="imgEmpPhoto" runat="server" Visible="false" Height="100" />
        <div><asp:Label ID="lblEmpName" runat="server"></asp:Label> <asp:Label ID="lblEmpCode" runat="server"></asp:Label></div>
        <asp:Literal ID="litOtherDetails" runat="server"></asp:Literal>
        <asp:PlaceHolder ID="phQR" runat="server"></asp:PlaceHolder>
        <div><asp:Literal ID="litAdd" runat="server"></asp:Literal></div>
        <div><asp:Literal ID="litEmail_No" runat="server"></asp:Literal></div>
    </div>
    <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg"></asp:Label>
</asp:Content>
