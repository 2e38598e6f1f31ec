<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="FamilyDetails" %>
<%-- Family details; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <h3><asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Family Details"></asp:Label>
        <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader"></asp:Label></h3>
    <div class="backbutton padTop"><asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">Back</asp:HyperLink></div>
    <div class="paddingTop"><asp:Literal ID="Literal1" runat="server"></asp:Literal></div>
    <div class="errorDivBlock"><asp:Label ID="lblMsg" runat="server" ForeColor="#006699"></asp:Label></div>
</asp:Content>
