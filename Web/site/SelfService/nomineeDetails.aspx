<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="nomineeDetails" %>
<%-- PF nominees; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <h3><asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Nominees"></asp:Label>
        <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader"></asp:Label></h3>
    <div class="backbutton padTop"><asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">Back</asp:HyperLink></div>
    <asp:Repeater ID="Repeater1" runat="server" DataSourceID="SqlDataSource1" OnItemDataBound="Repeater1_ItemDataBound">
        <ItemTemplate>
            <div class="qualiInfo">
                <asp:Label ID="lblNomName" runat="server" Font-Bold="true" Text='<%# Eval("NomName") %>'></asp:Label><br />
                <asp:Label ID="lblNomRelation" runat="server" Text='<%# Eval("Relation") %>'></asp:Label><br />
                <asp:Label ID="lblNomPerc" runat="server" Text='<%# Eval("PFPerc") %>'></asp:Label><br />
                <asp:Label ID="lblNomType" runat="server" Text='<%# Eval("NomType") %>'></asp:Label><br />
                <asp:Label ID="lblNomSubType" runat="server" Text='<%# Eval("NomSubType") %>'></asp:Label>
            </div>
        </ItemTemplate>
    </asp:Repeater>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
    <div class="errorDivBlock"><asp:Label ID="lblMsg" runat="server" ForeColor="#006699"></asp:Label></div>
</asp:Content>
