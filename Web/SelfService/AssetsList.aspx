<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="AssetsList.aspx.cs" Inherits="AssetsList"
    EnableEventValidation="false" EnableViewStateMac="true" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
    <style>
        .style1 {
            width: 82px;
        }
    </style>
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">

    <div class="profilecontainer">
        <div class="subhead">
            <asp:Label ID="lblTopHeader" CssClass="lblTopHeader" runat="server" Text="Assets Details"></asp:Label>

            <h3>
                <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
        </div>
        <div>
            <div class="backbutton padTop">
                <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                                    Back
                                    </asp:HyperLink>
            </div>
            <div style="margin: 0px 0 0 0; padding: 0 2%; overflow: auto; height: 435px">
                <table cellpadding="0px" cellspacing="0px" style="width: 100%;" border="0">
                    <tr>
                        <td>
                            <asp:Label ForeColor="#006699" runat="server" ID="lblMsg"></asp:Label>
                        </td>
                    </tr>
                    <tr>
                        <td>
                            <asp:Repeater ID="Repeater1" runat="server" DataSourceID="SqlDataSource1" OnItemDataBound="Repeater1_ItemDataBound">
                                <HeaderTemplate>
                                    <div class="qualiInfo">
                                    </HeaderTemplate>
                                    <ItemTemplate>
                                        <div class="qualiTitleMain">
                                            <div class="qualiTitle">
                                                <asp:Label ID="lblAssetCode" runat="server" Text='<%# Bind("AssetCode") %>' />
                                            </div>
                                            <div class="qualiUniver">
                                                <asp:Label ID="lblAssetCost" runat="server" Text='<%# Bind("AssetCost") %>' />
                                            </div>
                                            <div class="qualiUniver">
                                                <asp:Label ID="lblArticleName" runat="server" Text='<%# Bind("ArticleName") %>' />
                                            </div>
                                        </div>
                                        <div class="qualiOthers">
                                            <asp:Label ID="lblAssetSrNo" runat="server" Text='<%# Bind("AssetSrNo") %>' />
                                        </div>
                                        <div class="qualiOthers">
                                            <asp:Label ID="lblAssetDesc" runat="server" Text='<%# Bind("AssetDesc") %>' />
                                        </div>
                                        <div class="qualiOthers">
                                            <asp:Label ID="lblIssueDt" runat="server" Text='<%# Bind("IssueDt") %>' />
                                        </div>
                                        <div class="qualiOthers">
                                            <asp:Label ID="lblRemark" runat="server" Text='<%# Bind("Remarks") %>' />
                                        </div>
                                        <div class="qualiOthers">
                                            <asp:Label ID="lblRecoverDt" runat="server" Text='<%# Bind("RecdDT") %>' />
                                        </div>
                                    </ItemTemplate>
                                    <SeparatorTemplate>
                                        <div class="qualiSep">
                                        </div>
                                    </SeparatorTemplate>
                                    <FooterTemplate>
                                    </div>
                                </FooterTemplate>
                            </asp:Repeater>
                        </td>
                    </tr>
                    <tr>
                        <td>
                            <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
                            <asp:Label ID="Label1" runat="server"></asp:Label>
                        </td>
                    </tr>
                </table>
            </div>
            <div class="hiddenFileds">
            </div>
        </div>
    </div>
</asp:Content>
