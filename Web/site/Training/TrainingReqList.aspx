<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="Training_TrainingReqList" %>
<%-- The employee's training requests of a status; written plainly (the page was missing) after the approver's list (080 TrainingApproveList.aspx), without its selection and approval panel. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList" style="padding-bottom:0px !important;">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label>
            </h3>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                Back
            </asp:HyperLink>
        </div>
        <div id="divlistview">
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnDataBound="ListView1_DataBound" OnPagePropertiesChanged="ListView1_PagePropertiesChanged">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div id="divPager" runat="server" class="paginationBox">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields>
                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div id="divBox" runat="server" class="boxContent">
                        <div class="rowContentEmp">
                            <div class="rightContentRow">
                                <div class="date">
                                    <asp:Label ID="lblTopicName" runat="server" Text='<%# Eval("TopicName") %>'></asp:Label>
                                </div>
                                <div class="date">
                                    <asp:Label ID="lblTR_NAME" runat="server" Text='<%# Eval("TR_NAME") %>'></asp:Label>
                                </div>
                            </div>
                            <div class="rightContentRow">
                                <div>
                                    <asp:Label ID="lblReqDt" runat="server" Text='<%# Eval("ReqDt", "{0:dd-MMM-yyyy}") %>'></asp:Label>
                                </div>
                                <div>
                                    <asp:Label ID="lblStatus" runat="server" Text='<%# Status(Eval("Action_ID")) %>'></asp:Label>
                                </div>
                            </div>
                            <div class="rightContentRow">
                                <div>
                                    <b>Remark : </b><asp:Literal ID="lblRemark" runat="server" Mode="Encode" Text='<%# Eval("Remark") %>'></asp:Literal>
                                </div>
                                <div>
                                    <b>Approver's Remark : </b><asp:Literal ID="lblAppRemark" runat="server" Mode="Encode" Text='<%# Eval("AppRemark") %>'></asp:Literal>
                                </div>
                            </div>
                        </div>
                    </div>
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
        </div>
        <div class="errorDivBlock">
            <asp:Label ID="lblMsg" runat="server" CssClass="lblMsg" ForeColor="#006699"></asp:Label>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnReqestFilter" runat="server" />
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
        </div>
    </div>
</asp:Content>
