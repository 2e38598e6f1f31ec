<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="EmpShortTimeOffList.aspx.cs" Inherits="ShortTime_EmpShortTimeOffList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequest="false" %>

<asp:Content ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>

<asp:Content ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label></h3>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                Back
            </asp:HyperLink>
        </div>
        <div id="divlistview">
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1"
                OnPagePropertiesChanged="ListView1_PagePropertiesChanged"
                OnItemDataBound="ListView1_ItemDataBound"
                OnDataBound="ListView1_DataBound">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div id="divPager" class="paginationBox" runat="server">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields>
                                <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="«" PreviousPageText="‹"
                                    ShowFirstPageButton="true" ShowNextPageButton="false"
                                    ShowPreviousPageButton="true" ShowLastPageButton="false" />
                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                <asp:NextPreviousPagerField ButtonType="Link" LastPageText="»" NextPageText="›"
                                    ShowFirstPageButton="false" ShowNextPageButton="true"
                                    ShowPreviousPageButton="false" ShowLastPageButton="true" />
                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                        <div id="divBox" class="boxContent" runat="server">
                            <asp:Label ID="lblAppID" runat="server" Text='<%# Eval("TransNo") %>'></asp:Label>
                            <div>
                                <asp:Label ID="lblReqDate" runat="server" Text='<%# Eval("Req_Date") %>'></asp:Label>
                            </div>
                            <div class="Newdate">
                                <asp:Label ID="lblAppDate" runat="server" Text='<%# Eval("App_Date") %>'></asp:Label>
                            </div>
                            <asp:Label ID="lblLeaveReqType" runat="server" Text='<%# Eval("LeaveReqType") %>'></asp:Label>
                            <asp:Label ID="lblLeave_Minutes" runat="server" Text='<%# Eval("Leave_Minutes") %>'></asp:Label>
                            <asp:Label ID="lblAppStatus" runat="server" Text='<%# Eval("AppStatus") %>'></asp:Label>
                        </div>
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
        </div>
        <div class="errorDivBlock">
            <asp:Label ID="lblMsg" runat="server"></asp:Label>
            <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnReqestFilter" runat="server" />
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
            <asp:HiddenField ID="hdnCallFrom" runat="server" />
        </div>
    </div>
</asp:Content>
