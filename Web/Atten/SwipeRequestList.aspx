<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="swiperequestlist.aspx.cs" Inherits="SwipeRequestList" %>
<%-- Written plainly: the markup was missing; the controls the code-behind uses. --%>
<asp:Content runat="server" ContentPlaceHolderID="BodyContentPlaceHolder">
    <div class="container">
        <div class="titleLeaveList">
            <h3><asp:Label ID="lblTopHeader" runat="server"></asp:Label></h3>
            <asp:Label ID="lblHeader" runat="server"></asp:Label>
        </div>
        <asp:HyperLink runat="server" ID="btnBack" CssClass="backArrow">Back</asp:HyperLink>
        <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnItemDataBound="ListView1_ItemDataBound"
            OnDataBound="ListView1_DataBound" OnPagePropertiesChanged="ListView1_PagePropertiesChanged">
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
                    <asp:Label ID="lblReqType" runat="server" Text='<%# Eval("ReqType") %>'></asp:Label>
                    <asp:Label ID="lblFromDate" runat="server" Text='<%# Eval("FromDate") %>'></asp:Label>
                    <asp:Label ID="lblDay" runat="server"></asp:Label>
                    <p id="pInOutMode" runat="server"><asp:Label ID="lblInMode" runat="server" Text='<%# Eval("InOutMode") %>'></asp:Label></p>
                    <p id="pIntime" runat="server"><asp:Label ID="lblInTime" runat="server" Text='<%# Eval("InTime") %>'></asp:Label></p>
                    <p id="pOuttime" runat="server"><asp:Label ID="lblOutTime" runat="server" Text='<%# Eval("OutTime") %>'></asp:Label></p>
                    <p><asp:Literal ID="lblApprFeedback" runat="server" Mode="Encode" Text='<%# Eval("Feedback_Apr") %>'></asp:Literal></p>
                    <asp:Label ID="lblAppDocs" runat="server" Text="Attached Document"></asp:Label>
                    <asp:HyperLink ID="lnkDoc" runat="server"></asp:HyperLink>
                    <asp:HiddenField ID="hdnTransNo" runat="server" Value='<%# Eval("TransNo") %>' />
                </div>
            </ItemTemplate>
        </asp:ListView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
        <asp:Label runat="server" ID="lblMsg"></asp:Label>
        <asp:Label runat="server" ID="lblErrMsg"></asp:Label>
        <asp:HiddenField ID="hdnReqestFilter" runat="server" />
        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
        <asp:HiddenField ID="hdnUploadedFile" runat="server" />
    </div>
</asp:Content>
