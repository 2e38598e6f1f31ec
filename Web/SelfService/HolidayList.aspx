<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="HolidayList.aspx.cs" Inherits="SelfService_HolidayList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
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
        
        <div>
            <div id="divPrintContent" runat="server" class="clPC">
                <table cellpadding="0" cellspacing="0" class="SpineTabBody" width="100%">
                    <tr>
                        <td class="tdNoLeft">
                            <asp:Panel ID="pnlHolidayPassed" runat="server">
                                <table>
                                    <tr>
                                        <td>
                                            <asp:Label ID="Label2" runat="server" Text=" Holiday Passed"></asp:Label>
                                        </td>
                                    </tr>
                                </table>
                            </asp:Panel>
                            <asp:Panel ID="pnlSummary" runat="server" ScrollBars="Auto">
                                <div class="container-table100">
                                    <div class="wrap-table100">
                                        <div class="table100 ver1 m-b-110">
                                            <asp:GridView ID="GridView1" runat="server" CellPadding="4" Style="border-right: #cccccc 1px solid; border-left: #cccccc 1px solid; border-top: #cccccc 1px solid; border-bottom: #cccccc 1px solid"
                                                Width="100%" ForeColor="Black" GridLines="Vertical" DataSourceID="SqlDataSource1" AutoGenerateColumns="False"
                                                OnDataBound="GridView1_DataBound" OnRowDataBound="GridView1_RowDataBound">
                                                <FooterStyle BackColor="#BAD5ED" ForeColor="Black" Font-Bold="True" />
                                                <RowStyle CssClass="tablerow tblBorder" />
                                                <PagerStyle BackColor="#284775" ForeColor="White" HorizontalAlign="Center" />
                                                <HeaderStyle CssClass="SpineTDLight tblBorder" Font-Bold="True" ForeColor="Black" Height="28px" BackColor="#EEEEEE" />
                                                <EditRowStyle BackColor="#999999" Height="28px" />
                                                <Columns>
                                                    <asp:BoundField DataField="Dt" />
                                                    <asp:BoundField DataField="Dt" />
                                                    <asp:BoundField DataField="Remarks" />
                                                </Columns>
                                            </asp:GridView>
                                        </div>
                                    </div>
                                </div>
                            </asp:Panel>
                        </td>
                        <td>
                            <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
                        </td>
                    </tr>
                    <tr style="height: 20px">
                        <td></td>
                    </tr>
                </table>
            </div>

            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server" ForeColor="#006699" CssClass="clMsg"></asp:Label>
                <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg"></asp:Label>
            </div>
        </div>

    </div>
</asp:Content>
