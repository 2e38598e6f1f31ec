<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeBehind="BirthdayList.aspx.cs" Inherits="BirthdayList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" Text=""></asp:Label>
                <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                Back
            </asp:HyperLink>
        </div>

        <div class="leaveRow padbottom">
            <div class="leaveInput birthInput">
                <asp:DropDownList ID="drpFilter" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpFilter_SelectedIndexChanged"></asp:DropDownList>
            </div>
        </div>

        <asp:Literal ID="Literal1" runat="server"></asp:Literal>
        
    </div>
</asp:Content>
