<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="SwipeApproveList.aspx.cs" Inherits="SwipeApproveList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="HeaderContent" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager runat="server"></asp:ScriptManager>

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
            <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                <ContentTemplate>
                    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1"
                        OnItemDataBound="ListView1_ItemDataBound" OnItemCommand="ListView1_ItemCommand"
                        OnDataBound="ListView1_DataBound" OnPagePropertiesChanged="ListView1_PagePropertiesChanged">
                        <LayoutTemplate>
                            <div id="itemPlaceHolder" runat="server">
                            </div>
                            <div class="paginationBox" id="divPager" runat="server">
                                <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                                    <Fields>
                                        <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="«" PreviousPageText="‹" ShowFirstPageButton="true" ShowNextPageButton="false" ShowPreviousPageButton="true" ShowLastPageButton="false" />
                                        <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                        <asp:NextPreviousPagerField ButtonType="Link" LastPageText="»" NextPageText="›" ShowFirstPageButton="false" ShowNextPageButton="true" ShowPreviousPageButton="false" ShowLastPageButton="true" />
                                    </Fields>
                                </asp:DataPager>
                            </div>
                        </LayoutTemplate>
                        <ItemTemplate>
                            <div class="boxContent" id="divBox" runat="server">
                                <img src="" id="imgEmpPhoto" runat="server" alt="Profile Pic" />
                                <asp:Label ID="lblReqType" runat="server" Text='<%# Eval("ReqType") %>'></asp:Label>
                                <asp:Label ID="lblApply_Date" runat="server" Text='<%# Eval("appDate") %>'></asp:Label>
                                <asp:Label ID="lblEmp_Name" runat="server" Text='<%# Eval("Emp_Name") %>'></asp:Label>
                                <asp:Label ID="lblEmp_Code" runat="server" Text='<%# Eval("emp_t_code") %>'></asp:Label>
                                <asp:Label ID="lblDesigName" runat="server" Text=""></asp:Label>
                                <asp:Label ID="lbldept" runat="server" Text=""></asp:Label>
                                <asp:CheckBox ID="chkItem" runat="server" />
                                <asp:Label ID="lblSwipeReqCategoryName" runat="server" Text='<%# Eval("SwipeReqCategoryName") %>'></asp:Label>
                                <asp:Label ID="lblFromDate" runat="server" Text='<%# Eval("FromDate") %>'></asp:Label>
                                <asp:Label ID="lblDay" runat="server"></asp:Label>
                                <div class="timeSection" id="pInOutMode" runat="server">
                                    <p class="label">
                                        <asp:Label ID="lblInMode" runat="server" Text='<%# Eval("InOutMode") %>'></asp:Label>
                                    </p>
                                </div>
                                <div class="timeSection" id="pIntime" runat="server">
                                    <p class="label">
                                        <asp:Label ID="lblInTime" runat="server" Text='<%# Eval("InTime") %>'></asp:Label>
                                    </p>
                                </div>
                                <div class="timeSection" id="pOutTime" runat="server">
                                    <p class="label">
                                        <asp:Label ID="lblOutTime" runat="server" Text='<%# Eval("OutTime") %>'></asp:Label>
                                    </p>
                                </div>
                                <asp:Literal ID="lblRemark" runat="server" Mode="Encode" Text='<%# Eval("Remark") %>'></asp:Literal>
                                <asp:Literal ID="lblApprFeedback" runat="server" Mode="Encode" Text='<%# Eval("feedback_Apr") %>'></asp:Literal>
                                <asp:Label ID="lblAppDocs" runat="server" Text="Attached Document"></asp:Label>
                                <asp:HyperLink ID="lnkDoc" runat="server" Font-Bold="false" ForeColor="#397AD8" Font-Underline="true"></asp:HyperLink>
                                <asp:LinkButton ID="btnView" runat="server" Style="color:blue;" CommandName="ViewGrid" Text="Show Swipe"
                                    CommandArgument='<%# Eval("emp_t_code") + "," + Eval("Emp_code") + "," + Eval("FromDate") %>'></asp:LinkButton>
                                <asp:GridView ID="gvDetails" runat="server" CellPadding="6" CellSpacing="6" AutoGenerateColumns="false">
                                    <HeaderStyle BackColor="#F8F9FA" />
                                    <Columns>
                                        <asp:TemplateField HeaderText="Entry Date">
                                            <ItemTemplate>
                                                <asp:Label ID="lblDate" runat="server" Text='<%# Eval("Dt", "{0:dd-MMM-yyyy}") %>'></asp:Label>
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                        <asp:TemplateField HeaderText="Time">
                                            <ItemTemplate>
                                                <asp:Label ID="lblEntry_Time" runat="server" Text='<%# Eval("Entry_Time", "{0:HH:mm tt}") %>'></asp:Label>
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                        <asp:TemplateField HeaderText="In_Out">
                                            <ItemTemplate>
                                                <asp:Label ID="lblIn_Out" runat="server" Text='<%# Eval("In_Out") %>'></asp:Label>
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                    </Columns>
                                </asp:GridView>
                            </div>
                            <div>
                                <asp:HiddenField ID="hdnEmpid" runat="server" Value='<%# Eval("Emp_code") %>' />
                                <asp:HiddenField ID="hdnTransNo" runat="server" Value='<%# Eval("TransNo") %>' />
                            </div>

                        </ItemTemplate>
                    </asp:ListView>

                    <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
                    <asp:SqlDataSource ID="SqlDataSource2" runat="server"></asp:SqlDataSource>
                </ContentTemplate>
            </asp:UpdatePanel>
        </div>
        <div>
            <asp:Panel ID="pnlEdit" runat="server">
                <asp:TextBox ID="txtRemark" runat="server" placeholder="remarks" MaxLength="255"></asp:TextBox>
                <div class="deciDD">
                    <asp:DropDownList ID="drpAppStatus" runat="server" CssClass="deciDD"></asp:DropDownList>
                </div>
                <div class="errorDivBlock">
                    <asp:Label ID="lblMsg" runat="server" CssClass="lblMsg noFound"></asp:Label>
                    <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
                </div>
                <div class="buttonRow">
                    <div class="buttonRow">
                        <asp:Button ID="btnSave" runat="server" OnClientClick="return chkSelection()" CssClass="bgbutton" Text="Save" OnClick="btnSave_Click" />
                    </div>
                </div>
            </asp:Panel>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnReqestFilter" runat="server" />
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
            <asp:HiddenField ID="hdnUploadedFile" runat="server" />
        </div>
    </div>
</asp:Content>
