<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="ShiftChangeApproveList.aspx.cs" Inherits="Atten_ShiftChangeApproveList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="HeadContent" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container dashcontainer">
        <div class="dashBox">
            <div class="card-header">
                <h3 class="Cardhead">
                    <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label>
                    <div class="backbutton padTop">
                        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow"></asp:HyperLink>
                    </div>
                </h3>
                <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
            </div>
            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server"></asp:Label>
                <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
            </div>
            
            <div class="card-body">
                <div id="divlistview">
                    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnPagePropertiesChanged="ListView1_PagePropertiesChanged" OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound">
                        <LayoutTemplate>
                            <div id="itemPlaceHolder" runat="server">
                            </div>
                            <div id="divPager" runat="server" class="paginationBox">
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
                            <div id="divBox" runat="server" class="boxContent">
                                <div>
                                    <div>
                                        <div>
                                            <asp:CheckBox ID="chkItem" runat="server" CssClass="ml-1 mr-1 chkSelectChild" />
                                            <div>
                                                <asp:Literal ID="lblName" runat="server" Text=""></asp:Literal>
                                            </div>
                                            <div>
                                                <asp:Literal ID="lblFromDate" runat="server" Text=""></asp:Literal>
                                            </div>
                                            <div>
                                                <asp:Literal ID="lblCurrShiftDetails" runat="server" Text=""></asp:Literal>
                                            </div>
                                            <div>
                                                <asp:Literal ID="lblNewShiftDetails" runat="server" Text=""></asp:Literal>
                                            </div>
                                            <div>
                                                <asp:Literal ID="lblRemark" runat="server" Text=""></asp:Literal>
                                            </div>
                                        </div>
                                    </div>
                                    <div>

                                        <asp:HiddenField ID="hdnTransNo" runat="server" Value='<%# Eval("TransNo") %>' />
                                        <asp:HiddenField ID="hdnFromDate" runat="server" Value='<%# Eval("FromDate") %>' />
                                        <asp:HiddenField ID="hdnShiftCode" runat="server" Value='<%# Eval("CurrShiftCode") %>' />
                                        <asp:HiddenField ID="hdnInTime" runat="server" Value='<%# Eval("CurrInTime") %>' />
                                        <asp:HiddenField ID="hdnOutTime" runat="server" Value='<%# Eval("CurrOutTime") %>' />
                                        <asp:HiddenField ID="hdnNewShiftCode" runat="server" Value='<%# Eval("NewShiftCode") %>' />
                                        <asp:HiddenField ID="hdnNewInTime" runat="server" Value='<%# Eval("NewInTime") %>' />
                                        <asp:HiddenField ID="hdnNewOutTime" runat="server" Value='<%# Eval("NewOutTime") %>' />
                                        <asp:HiddenField ID="hdnRemark" runat="server" Value='<%# Eval("Remark") %>' />
                                        <asp:HiddenField ID="hdnShiftIdcurr" runat="server" Value='<%# Eval("ShiftId_curr") %>' />
                                        <asp:HiddenField ID="hdnShiftIdnew" runat="server" Value='<%# Eval("ShiftId_new") %>' />
                                        <asp:HiddenField ID="hdnEmpcode" runat="server" Value='<%# Eval("Emp_code") %>' />
                                        <asp:HiddenField ID="hdnApp_date" runat="server" Value='<%# Eval("appDate") %>' />
                                        <asp:HiddenField ID="hdnemp_t_code" runat="server" Value='<%# Eval("emp_t_code") %>' />
                                        <asp:HiddenField ID="hdnemp_name" runat="server" Value='<%# Eval("emp_name") %>' />
                                    </div>
                                </div>
                            </div>
                        </ItemTemplate>
                    </asp:ListView>
                    <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
                </div>
            </div>
            <asp:Panel ID="pnlEdit" runat="server">
                <div class="remarksBox">
                    <div class="remarks">
                        <div class="labelLeave">
                           <asp:Label ID="lblRemark" runat="server">Remarks</asp:Label>
                        </div>
                        <div class="remarksInput">
                            <asp:TextBox ID="txtRemark" runat="server" placeholder="remarks" MaxLength="255"></asp:TextBox>
                        </div>
                        <div class="deciDD">
                            <asp:DropDownList ID="drpAppStatus" runat="server" CssClass="deciDD"></asp:DropDownList>
                        </div>
                    </div>
                    <div class="errorDivBlock">
                        <asp:Label ID="Label1" runat="server" CssClass="lblMsg noFound"></asp:Label>
                        <asp:Label ID="Label2" runat="server" ForeColor="Red"></asp:Label>
                    </div>
                    <div class="buttonRow" style="padding-bottom: 20px;">
                        <div class="buttonRow">
                            <asp:Button ID="btnSave" runat="server" OnClientClick="return chkSelection()" CssClass="bgbutton" Text="Save" OnClick="btnSave_Click" />
                        </div>
                    </div>
                </div>
            </asp:Panel>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnReqestFilter" runat="server" />
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
            <asp:HiddenField ID="hdnApprRemarkMandForShiftChangeReq" runat="server" />
        </div>
    </div>
</asp:Content>
