<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeBehind="StatutoryDetails.aspx.cs" Inherits="StatutoryDetails" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div>
        <div>
            <div>
                <div>
                    <h3>
                        <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Statutory Details"></asp:Label>
                        <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
                    </h3>
                </div>
                <div>
                    <div class="backbutton padTop">
                        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                            Back
                        </asp:HyperLink>
                    </div>
                    <div>
                        <asp:Literal ID="Literal1" runat="server"></asp:Literal>
                    </div>
                </div>
            </div>
        </div>
        <div class="errorDivBlock">
            <asp:Label ID="lblMsg" runat="server"></asp:Label>
        </div>
        <div class="hiddenFileds">
        </div>
    </div>
</asp:Content>
