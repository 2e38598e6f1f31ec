<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeBehind="TimeSheetDailyDetailsList.aspx.cs" Inherits="Atten_TimeSheetDailyDetailsList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="HeadContent" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" Text=""></asp:Label></h3>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow"> Back </asp:HyperLink>
                        <asp:DropDownList ID="drpTimeSheet" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpTimeSheet_SelectedIndexChanged">
                        </asp:DropDownList>
                        <asp:DropDownList ID="drpTimeSheetProjId" runat="server" Visible="false">
                        </asp:DropDownList>
                            <asp:Label ID="Label1" runat="server" Text="Form Date"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtFromDate" runat="server" Enabled="false"></asp:TextBox>
                        </div>
                    </div>
                </div>
                <div class="panelBlock">
                    <div class="dayBlock2">
                        <div class="leaveLabel">
                            <asp:Label ID="Label2" runat="server" Text="To Date"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtToDate" runat="server" Enabled="false"></asp:TextBox>
                            <asp:Label ID="lblProjectGroup" runat="server" Text="Project"></asp:Label>
                        </div>
                        <div class="leaveInput h70">
                            <asp:DropDownList ID="drpProjectList" runat="server" CssClass="Select2" AutoPostBack="true" OnSelectedIndexChanged="drpProjectList_SelectedIndexChanged">
                            </asp:DropDownList>
                            <asp:TextBox ID="txtActualDate" runat="server" CssClass="actDate" onblur="this.style.borderColor='#CCC'" placeholder="Actual Date" MaxLength="9" AutoPostBack="true" OnTextChanged="txtActualDate_TextChanged"></asp:TextBox>
            <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
            <asp:Label ID="lblMsg" runat="server"></asp:Label>
        </div>
        <div id="divlistview">
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnItemDataBound="ListView1_ItemDataBound" OnPagePropertiesChanged="ListView1_PagePropertiesChanged" OnDataBound="ListView1_DataBound">
                <LayoutTemplate>
                    <div class="listBox TimeSheetDetailViewHeader">
                        <div class="BoxContentProject">
                            <asp:Label ID="lblProjHeadG" runat="server" Text="Project"></asp:Label>
                        </div>
                        <div class="BoxContentDate">
                            <asp:Label ID="lblActDateG" runat="server" Text="Date"></asp:Label>
                        </div>
                        <div id="divTimeHeader" runat="server" class="BoxContentTime">
                            <asp:Label ID="lblClaimedAmtHeader" runat="server" Text="From / To Timing"></asp:Label>
                        </div>
                        <div class="BoxContentDiff">
                            <asp:Label ID="lblApprovedAmtHeader" runat="server" Text="Work Hours"></asp:Label>
                        </div>
                    </div>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div id="divPager" runat="server" class="paginationBox">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields>
                                <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="&laquo;" PreviousPageText="&lsaquo;" ShowFirstPageButton="true" ShowNextPageButton="false" ShowPreviousPageButton="true" ShowLastPageButton="false" />
                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                <asp:NextPreviousPagerField ButtonType="Link" LastPageText="&raquo;" NextPageText="&rsaquo;" ShowFirstPageButton="false" ShowNextPageButton="true" ShowPreviousPageButton="false" ShowLastPageButton="true" />
                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div id="divBox" runat="server" class="listBox">
                        <div class="BoxContentProject">
                            <asp:Label ID="lblMasterName" runat="server" Text='<%# Eval("MasterName") %>'></asp:Label>
                        </div>
                        <div>
                            <asp:Label ID="lblEffectiveDt" runat="server" Text='<%# Eval("EffectiveDt") %>'></asp:Label>
                        </div>
                        <div class="BoxContentDate">
                            <asp:Label ID="lblActualDt" runat="server" Text='<%# Eval("ActualDt") %>'></asp:Label>
                        </div>
                        <div id="divTime" runat="server" class="BoxContentTime">
                            <asp:Label ID="lblFromTime" runat="server" Text='<%# Eval("FromTime") %>'></asp:Label>
                            <br />
                            <asp:Label ID="lblToTime" runat="server" Text='<%# Eval("ToTime") %>'></asp:Label>
                        </div>
                        <div class="BoxContentDiff">
                            <asp:Label ID="lblworkHrs" runat="server" Text='<%# Eval("workHrs") %>'></asp:Label>
                        </div>
                        <div class="BoxContentRemark">
                            <asp:Literal ID="lblTSRemark" runat="server" Mode="Encode" Text='<%# Eval("TSRemark") %>'></asp:Literal>
                        </div>
                    </div>
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
            <asp:HiddenField ID="hdnTSShowEffectiveDate" runat="server" />
            <asp:HiddenField ID="hdnTSShowFrmTimeToTime" runat="server" />
        </div>
    </div>
</asp:Content>
