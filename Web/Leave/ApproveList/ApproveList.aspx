<%@ Page Title="" Language="VB" MasterPageFile="~/MasterPg.master" AutoEventWireup="false" CodeFile="ApproveList.aspx.vb" Inherits="Leave_ApproveList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequest="false" %>

<%@ Import Namespace="SpineCommon" %>

<asp:Content runat="server" ContentPlaceHolderID="HeadContentPlaceHolder">
</asp:Content>
<asp:Content runat="server" ContentPlaceHolderID="BodyContentPlaceHolder">
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="" />
            </h3>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text="" />
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink CssClass="backArrow" ID="btnBack" runat="server">
                Back
            </asp:HyperLink>
        </div>
        <div id="divlistview">
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div class="paginationBox" id="divPager" runat="server">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields>
                                <asp:NextPreviousPagerField ShowFirstPageButton="True" ShowNextPageButton="False" ShowPreviousPageButton="True"
                                    ButtonType="Link" FirstPageText="&#171;" PreviousPageText="&#8249;" ShowLastPageButton="False" />
                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                <asp:NextPreviousPagerField ShowFirstPageButton="False" ShowNextPageButton="True" ShowPreviousPageButton="False"
                                    ButtonType="Link" LastPageText="&#187;" NextPageText="&#8250;" ShowLastPageButton="True" />

                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div class="boxContent" id="divBox" runat="server">
                        <div class="rowContentEmp">
                            <div class="leftSection">
                                <div class="empPhoto">
                                    <img src="" id="imgEmpPhoto" alt="Profile Pic" runat="server" />
                                </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="empName">
                                    <asp:Label runat="server" ID="lblLeaveType" Text='<%# Convert.ToString(Eval("LeaveType"))%>' />
                                </div>
                                <div class="daysTakenBadge">
                                    <asp:Label runat="server" ID="lblDays" Text='<%# Convert.ToString(Eval("Days"))%>' />
                                    Day
                                </div>
                                <div class="refNoDistance">
                                    <asp:Label runat="server" ID="lblTransNo" Text='<%# Convert.ToString(Eval("Transno"))%>' />
                                </div>
                                <div class="monYear">
                                    <asp:Label runat="server" ID="lblApply_Date" Text='<%# Convert.ToString(Eval("Apply_Date"))%>' />
                                    </div>
                                </div>
                                <div class="rightContentRow">
                                    <div class="empName">
                                        <asp:Label runat="server" ID="lblEmp_Name" Text='<%# Convert.ToString(Eval("Emp_Name"))%>' />
                                    </div>
                                    <div class="empCode">
                                        -
                                        <asp:Label runat="server" ID="lblEmp_Code" Text='<%# Convert.ToString(Eval("Emp_Code"))%>' />
                                    </div>
                                    <div class="checkBoxClick">
                                        <asp:CheckBox runat="server" ID="chkItem" />
                                    </div>
                                </div>
                                <div class="rightContentRow">
                                    <div class="namePatch">
                                        <asp:Label runat="server" ID="lblDesigName" Text="" />
                                </div>
                                <div class="codePatch">
                                    <asp:Label runat="server" ID="lbldept" Text="" />
                                </div>
                            </div>
                            <div class="rightConten">
                                <div class="namePatch">
                                    <p>
                                            <asp:Label runat="server" ID="lblFrom_Date" Text='<%# Convert.ToString(Eval("From_Date"))%>' />
                                            <asp:Label runat="server" ID="lblStartType" Text="" />
                                        </p>
                                        <p>
                                            <asp:Label runat="server" ID="lblFrom_Day" Text="" />
                                        To
                                            <asp:Label runat="server" ID="lblTo_Date" Text='<%# Convert.ToString(Eval("To_Date"))%>' />
                                            <asp:Label runat="server" ID="lblLastType" Text="" />
                                        </p>
                                        <p>
                                            <asp:Label runat="server" ID="lblTo_Day" Text="" />
                                        <asp:Label runat="server" ID="lblCategory" Text="" />
                                    </div>
                                    <div class="codePatch" style="font-size: 13px;">
                                        <asp:DropDownList Visible="false" Style="font-size: 13px;" ID="drpCatrgory" CssClass="form-control" DataSourceID="SqlDataSource3" runat="server">
                                        </asp:DropDownList>
                                        <asp:SqlDataSource ID="SqlDataSource3" runat="server"></asp:SqlDataSource>
                                    <p>
                                        <asp:Label runat="server" ID="LblCoadjust" Text="CO+ Adj. Date :" />
                                        </p>
                                    </div>
                                    <div class="namePatch">
                                        <p>
                                            <asp:Label runat="server" ID="LblCoAdjustmentDate" Text='<%# Convert.ToString(Eval("COAdjDate"))%>' />
                                    </p>
                                    <p>
                                        <asp:Literal runat="server" Mode="Encode" ID="lblRemarks" Text='<%# Convert.ToString(Eval("Remarks"))%>' />
                                    </p>
                                    <p>
                                        <asp:Literal runat="server" Mode="Encode" ID="lblApprFeedback" Text='<%# Convert.ToString(Eval("feedback_Apr"))%>' />
                                    </div>
                                </div>

                                <div class="rightContentRow">
                                    <p>
                                        <asp:Label runat="server" ID="lblAppDocs" Text="Attached Document" />
                                    </p>
                                    <p>
                                        <asp:HyperLink runat="server" ID="lnkLeaveDoc" Font-Bold="false" ForeColor="#397ad8" Font-Underline="true" />
                                    </p>
                                </div>
                                <div class="rightContentRow">
                                    <asp:HiddenField runat="server" ID="hdnRefno" Value='<%#Convert.ToString(Eval("RefTransNo")) %>' />
                                    <asp:HiddenField runat="server" ID="hdnIseditable" Value='<%#Convert.ToString(Eval("Iseditable")) %>' />

                                    <div class="rightContentRow">
                                        <asp:LinkButton runat="server" ID="btnView" Style="color: blue;" CommandArgument='<%# Convert.ToString(Eval("Transno"))%>' CommandName="ViewGrid" Text="View Leave Balance" />
                                    </div>
                                </div>
                                <div class="row" id="divLeaveBalanceTable" runat="server" style="padding-left: 9px !important; padding-top:15px;">
                                </div>
                            </div>
                           </div>
                        </div>
                        <asp:HiddenField runat="server" ID="hdnTransNo" Value='<%#Convert.ToString(Eval("TransNo")) %>' />
                        <asp:HiddenField runat="server" ID="hdnEmpid" Value='<%#Convert.ToString(Eval("Empid")) %>' />
                        <asp:HiddenField runat="server" ID="hdntype1" Value='<%#Convert.ToString(Eval("type1")) %>' />
                        <asp:HiddenField runat="server" ID="hdnhalftype1" Value='<%#Convert.ToString(Eval("halftype1")) %>' />
                        <asp:HiddenField runat="server" ID="hdntype2" Value='<%#Convert.ToString(Eval("type2")) %>' />
                        <asp:HiddenField runat="server" ID="hdnhalftype2" Value='<%#Convert.ToString(Eval("halftype2")) %>' />
                         <asp:HiddenField runat="server" ID="hdnCategory" Value='<%#Convert.ToString(Eval("ReasonId")) %>' />
                         <asp:HiddenField runat="server" ID="hdnLeaveType" Value='<%#Convert.ToString(Eval("Type")) %>' />
                         <asp:HiddenField runat="server" ID="hdnLeaveResion" Value='<%#Convert.ToString(Eval("Remark")) %>' />
                     <asp:HiddenField runat="server" ID="hdnSpineLeaveType" Value='<%#Convert.ToString(Eval("AppType")) %>' />
                      <asp:HiddenField runat="server" ID="hdnAppStatus" Value='<%#Convert.ToString(Eval("AppStatus")) %>' />
                   
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>

        </div>

        <div>
            <asp:Panel runat="server" ID="pnlEdit">
                <div class="remarksBox">
                    <div class="remarks">
                        <div class="labelLeave" style="width: inherit !important;">
                            <asp:Label runat="server" ID="Label1" Text="Remark" />
                        </div>
                        <div class="remarksInput">
                            <asp:TextBox runat="server" ID="txtRemark" placeholder="remarks" MaxLength="255" />
                        </div>
                        <div class="deciDD">
                            <asp:DropDownList runat="server" ID="drpAppStatus" CssClass="deciDD" />
                        </div>
                    </div>
                    <div class="errorDivBlock">
                        <asp:Label runat="server" ID="lblMsg" ForeColor="#006699" />
                        <asp:Label runat="server" ID="lblErrMsg" ForeColor="Red" />
                    </div>
                    <div class="buttonRow">
                        <div class="buttonRow">
                            <asp:Button OnClientClick="return chkSelection()" runat="server" CssClass="bgbutton" ID="btnSave" Text="Save" />
                        </div>
                    </div>
                </div>
            </asp:Panel>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField runat="server" ID="hdnReqestFilter" />
            <asp:HiddenField runat="server" ID="hdnTotalRecordCount" />
            <asp:HiddenField runat="server" ID="hdnFromDate" />
            <asp:HiddenField runat="server" ID="hdnToDate" />
            <asp:HiddenField runat="server" ID="hdnUploadedFile" />
            <asp:HiddenField runat="server" ID="hdnShowVirtualBalforPL" />
            <asp:HiddenField runat="server" ID="hdnRemark" />
            <asp:HiddenField runat="server" ID="hdnAllowToChangeCategory" />
            <asp:HiddenField runat="server" ID="hdnAppWithOutLvCat" />
            <asp:HiddenField runat="server" ID="hdnDontShowLeaveOnApproving" />
            <asp:HiddenField runat="server" ID="hdnPeriodFromDate" />
            <asp:HiddenField runat="server" ID="hdnPeriodToDate" />
            <asp:HiddenField runat="server" ID="hdnLastWorkingDate" />
            <asp:HiddenField runat="server" ID="hdnLastProcessDate" />
            <asp:HiddenField runat="server" ID="hdnLeaveAppliedFromDate" />
            <asp:HiddenField runat="server" ID="hdnMonthlyIncrVarforVirtualBal" />
            <asp:HiddenField runat="server" ID="hdnIncrementValue" />
        </div>
    </div>
</asp:Content>
