<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="PolicyDetails.aspx.cs" Inherits="SelfService_PolicyDetails" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequest="false" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
</asp:Content>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <div>
        <div>
            <div>
                <div>
                    <div>
                        <div>
                            <div>
                                <h3>
                                    <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Policy Details"></asp:Label>

                                    <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
                            </div>
                            <div>
                                <div class="backbutton padTop">
                                    <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                                    Back
                                    </asp:HyperLink>
                                </div>
                                <table>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblMsg" runat="server" ForeColor="#006699"></asp:Label>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Repeater ID="Repeater1" runat="server" OnItemDataBound="Repeater1_ItemDataBound">
                                                <HeaderTemplate>
                                                    <div class="qualiInfo">
                                                </HeaderTemplate>
                                                <ItemTemplate>
                                                    <table>
                                                        <tr>
                                                            <td><asp:Label ID="lblPolicyName" runat="server" Text='<%# Eval("PolicyName") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblPolicyNo" runat="server" Text='<%# Eval("PolicyNo") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblPlanName" runat="server" Text='<%# Eval("PlanName") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblPlanNo" runat="server" Text='<%# Eval("PlanNo") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblPolicyTypeName" runat="server" Text='<%# Eval("PolicyTypeName") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblCoName" runat="server" Text='<%# Eval("CoName") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="Label3" runat="server" Text='<%# Eval("ForParents").ToString() == "Y" ? "Yes" : "No" %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblAmount" runat="server" Text='<%# Eval("Amount") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblPremiumAmt" runat="server" Text='<%# Eval("PremiumAmt") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblStDate" runat="server" Text='<%# Eval("StDate") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="lblLastDate" runat="server" Text='<%# Eval("LastDate") %>'></asp:Label></td>
                                                        </tr>
                                                        <tr>
                                                            <td><asp:Label ID="Label2" runat="server" Text='<%# Eval("PremiumMonths") %>'></asp:Label></td>
                                                        </tr>
                                                    </table>                                                   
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
                                        </td>
                                    </tr>
                                </table>
                            </div>
                        </div>
                    </div>
                </div>
                <asp:Label ID="Label1" runat="server"></asp:Label>
            </div>
            <div class="hiddenFileds">
            </div>
        </div>
    </div>
</asp:Content>
