<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="bankDetails" %>
<%-- The employee's bank accounts; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <h3>
        <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Bank Details"></asp:Label>
        <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader"></asp:Label>
    </h3>
    <div class="backbutton padTop">
        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">Back</asp:HyperLink>
    </div>
    <asp:Literal ID="Literal1" runat="server"></asp:Literal>
    <div class="errorDivBlock">
        <asp:Label ID="lblMsg" runat="server"></asp:Label>
    </div>
</asp:Content>
