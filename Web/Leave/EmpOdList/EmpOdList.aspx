<%@ Page Title="" Language="VB" MasterPageFile="~/MasterPg.master" AutoEventWireup="false" CodeFile="EmpOdList.aspx.vb" Inherits="Leave_EmpOdList" %>
<%-- Written plainly: the markup was missing; the controls the code-behind uses. --%>
<asp:Content runat="server" ContentPlaceHolderID="BodyContentPlaceHolder">
    <div class="container">
        <div class="titleLeaveList">
            <h3><asp:Label ID="lblTopHeader" runat="server"></asp:Label></h3>
            <asp:Label ID="lblHeader" runat="server"></asp:Label>
        </div>
        <asp:HyperLink runat="server" ID="btnBack" CssClass="backArrow">Back</asp:HyperLink>
        <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1">
            <LayoutTemplate>
                <div id="itemPlaceHolder" runat="server"></div>
                <div class="paginationBox" id="divPager" runat="server">
                    <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                        <Fields>
                            <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                        </Fields>
                    </asp:DataPager>
                </div>
            </LayoutTemplate>
            <ItemTemplate>
                <div class="boxContent" id="divBox" runat="server">
                    <div id="divLeaveType" runat="server">
                        <asp:Label ID="lblDays" runat="server" Text='<%# Eval("App_Days") %>'></asp:Label>
                    </div>
                    <p class="transno"><asp:Label ID="lblTransNo" runat="server" Text='<%# Eval("TransNo") %>'></asp:Label></p>
                    <p>
                        <asp:Label ID="lblFrom_Date" runat="server" Text='<%# Eval("From_Date") %>'></asp:Label>
                        <asp:Label ID="lblStartType" runat="server"></asp:Label>
                        <asp:Label ID="lblFrom_Day" runat="server"></asp:Label> -
                        <asp:Label ID="lblTo_Date" runat="server" Text='<%# Eval("To_Date") %>'></asp:Label>
                        <asp:Label ID="lblLastType" runat="server"></asp:Label>
                        <asp:Label ID="lblTo_Day" runat="server"></asp:Label>
                    </p>
                    <p><asp:Literal ID="lblApprFeedback" runat="server" Mode="Encode" Text='<%# Eval("Feedback_Apr") %>'></asp:Literal></p>
                    <asp:HiddenField ID="hdnhalftype1" runat="server" Value='<%# Eval("halftype1") %>' />
                    <asp:HiddenField ID="hdnhalftype2" runat="server" Value='<%# Eval("halftype2") %>' />
                </div>
            </ItemTemplate>
        </asp:ListView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
        <asp:Label runat="server" ID="lblMsg"></asp:Label>
        <asp:HiddenField ID="hdnReqestFilter" runat="server" />
        <asp:HiddenField ID="hdnRequestForModule" runat="server" />
        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
    </div>
</asp:Content>
