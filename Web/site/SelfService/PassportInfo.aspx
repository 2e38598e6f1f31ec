<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="PassportInfo" %>
<%-- The employee's passport and visas; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <h3>
        <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Passport Details"></asp:Label>
        <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader"></asp:Label>
    </h3>
    <div class="backbutton padTop">
        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">Back</asp:HyperLink>
    </div>
    <asp:Literal ID="Literal1" runat="server"></asp:Literal>
    <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg"></asp:Label>
    <h4><asp:Label ID="lblVisaDetails" runat="server" Text="Visa Details"></asp:Label></h4>
    <asp:Repeater ID="Repeater1" runat="server" DataSourceID="SqlDataSource1" OnItemDataBound="Repeater1_ItemDataBound">
        <ItemTemplate>
            <div class="qualiOthers"><asp:Label ID="lblVisaCizenship" runat="server" Text='<%# Eval("Citizenship") %>' /></div>
            <div class="qualiOthers"><asp:Label ID="lblVisaIssueDt" runat="server" Text='<%# Eval("IssueDt") %>' /></div>
            <div class="qualiOthers"><asp:Label ID="lblVisaExpdt" runat="server" Text='<%# Eval("ExpDt") %>' /></div>
            <div class="qualiOthers"><asp:Label ID="lblVisaRemark" runat="server" Text='<%# Eval("Remark") %>' /></div>
            <div class="qualiOthers"><asp:Label ID="lblForMem" runat="server" Text='<%# Eval("ForMem") %>' /></div>
        </ItemTemplate>
        <SeparatorTemplate><div class="qualiSep"></div></SeparatorTemplate>
    </asp:Repeater>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
    <asp:Label ID="lblVisaErr" runat="server"></asp:Label>
    <div class="errorDivBlock">
        <asp:Label ID="lblMsg" runat="server"></asp:Label>
    </div>
</asp:Content>
