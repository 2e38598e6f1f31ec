<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="Expense_ExpenseApproveList" %>
<%-- Approver's expense voucher list; written plainly (the markup was missing): the controls the code-behind (069_part ExpenseApproveList.aspx.cs) uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList">
            <h3><asp:Label ID="lblTopHeader" CssClass="lblTopHeader" runat="server"></asp:Label></h3>
            <asp:Label ID="lblHeader" CssClass="lblHeader" runat="server"></asp:Label>
        </div>
        <div class="backbutton padTop"><asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">Back</asp:HyperLink></div>
        <div id="divlistview" runat="server">
            <span id="spnAll" runat="server">Select All</span>
            <asp:CheckBox ID="chkAll" runat="server" onclick="$('input[id$=_chkItem]').prop('checked', this.checked);" />
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnPagePropertiesChanged="ListView1_PagePropertiesChanged"
                OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound" OnSelectedIndexChanged="ListView1_SelectedIndexChanged">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server"></div>
                    <div class="paginationBox" id="divPager" runat="server">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields><asp:NumericPagerField ButtonCount="3" ButtonType="Link" /></Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div class="boxContent" id="divBox" runat="server">
                        <asp:CheckBox ID="chkItem" runat="server" />
                        <img src="" id="imgEmpPhoto" alt="Profile Pic" runat="server" />
                        <asp:LinkButton ID="lnk" runat="server" CommandName="Select"><asp:Label ID="lblEmp_Name" runat="server" Text='<%# Eval("emp_name") %>'></asp:Label> - <asp:Label ID="lblEmp_Code" runat="server" Text='<%# Eval("emp_t_code") %>'></asp:Label></asp:LinkButton>
                        <p><asp:Label ID="lblDesigName" runat="server"></asp:Label> <asp:Label ID="lbldept" runat="server"></asp:Label> <asp:Label ID="lblGrade" runat="server"></asp:Label> <asp:Label ID="lblBranch" runat="server"></asp:Label></p>
                        <p>Voucher <asp:Label ID="lblVouchNo" runat="server" Text='<%# Eval("VouchNo") %>'></asp:Label> <asp:Label ID="lblAppDate" runat="server" Text='<%# Eval("AppDate") %>'></asp:Label></p>
                        <p><asp:Label ID="lblExpFromDate" runat="server" Text='<%# Eval("ExpFromDate") %>'></asp:Label> - <asp:Label ID="lblExpToDate" runat="server" Text='<%# Eval("ExpToDate") %>'></asp:Label></p>
                        <p><asp:Label ID="lblTotAppAmt" runat="server" Text='<%# Eval("TotAppAmt") %>'></asp:Label> <asp:Label ID="lblTotApproveAmt" runat="server" Text='<%# Eval("TotApproveAmt") %>'></asp:Label> <asp:Label ID="lblTotDissallowAmt" runat="server" Text='<%# Eval("TotDissallowAmt") %>'></asp:Label></p>
                        <p><asp:Label ID="lblTravelReq" runat="server" Text='<%# Eval("TravelLocation") %>'></asp:Label><asp:Label ID="lblTravelReqid" runat="server" Visible="false" Text='<%# Eval("TravelReqId") %>'></asp:Label></p>
                        <p><asp:Label ID="lblGroupName" runat="server" Text='<%# Eval("GroupName") %>'></asp:Label></p>
                        <p><asp:Literal ID="lblNarrration" runat="server" Text='<%# Eval("Narrration") %>'></asp:Literal></p>
                        <p><asp:Literal ID="lblFeedback_Apr" runat="server" Text='<%# Eval("Feedback_Apr") %>'></asp:Literal></p>
                        <asp:HiddenField ID="hdnEmp_code" runat="server" Value='<%# Eval("Emp_code") %>' />
                        <asp:HiddenField ID="hdnVouchNo" runat="server" Value='<%# Eval("VouchNo") %>' />
                    </div>
                </ItemTemplate>
            </asp:ListView>
        </div>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
        <div id="divEditView" runat="server">
            <div id="divExpenseDetails" runat="server">
                <p><asp:Label ID="lblVouchNoD" runat="server"></asp:Label> <asp:Label ID="lblAppDateD" runat="server"></asp:Label></p>
                <p><asp:Label ID="lblEmp_NameD" runat="server"></asp:Label><asp:Label ID="lblEmp_CodeD" runat="server"></asp:Label></p>
                <p><asp:Label ID="lblDesigNameD" runat="server"></asp:Label><asp:Label ID="lblPipe" runat="server"></asp:Label><asp:Label ID="lbldeptD" runat="server"></asp:Label> <asp:Label ID="lblGradeD" runat="server"></asp:Label><asp:Label ID="lblBranchD" runat="server"></asp:Label></p>
                <p><asp:Label ID="lblExpFromDateD" runat="server"></asp:Label><asp:Label ID="lblTo" runat="server"></asp:Label><asp:Label ID="lblExpToDateD" runat="server"></asp:Label></p>
                <p><asp:Label ID="lblTravelType" runat="server"></asp:Label> <asp:Label ID="lblCity" runat="server"></asp:Label> <asp:Label ID="lblTravelReq" runat="server"></asp:Label>
                    <asp:Label ID="lblTravelTypeId" runat="server" Visible="false"></asp:Label><asp:Label ID="lblCityId" runat="server" Visible="false"></asp:Label></p>
                <p><asp:Label ID="lblGroupNameD" runat="server"></asp:Label></p>
                <p><asp:Literal ID="lblNarrrationD" runat="server"></asp:Literal></p>
                <p><asp:Literal ID="lblFeedback_AprD" runat="server"></asp:Literal></p>
                <p><asp:Label ID="lblTotAppAmtD" runat="server"></asp:Label> <asp:Label ID="lblTotApproveAmtD" runat="server"></asp:Label> <asp:Label ID="lblTotDissallowAmtD" runat="server"></asp:Label></p>
            </div>
            <asp:ListView ID="ListView2" runat="server" OnItemDataBound="ListView2_ItemDataBound" OnDataBound="ListView2_DataBound">
                <LayoutTemplate>
                    <div class="boxContent">
                        <div id="divHeadClaimedAmt" runat="server"><asp:Label ID="lblClaimedAmtHeader" runat="server" Text="Claimed Amount"></asp:Label></div>
                        <div id="divHeadApproveAmt" runat="server"><asp:Label ID="lblApprovedAmtHeader" runat="server"></asp:Label></div>
                    </div>
                    <div id="itemPlaceHolder" runat="server"></div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div class="boxContent" id="divBox" runat="server">
                        <asp:Label ID="lblExpenseDt" runat="server" Text='<%# Eval("ExpenseDt") %>'></asp:Label>
                        <asp:Label ID="lblExpenseName" runat="server" Text='<%# Eval("ExpenseName") %>'></asp:Label>
                        <asp:Label ID="lUnit" runat="server"></asp:Label>
                        <div id="divClaimedAmt" runat="server"><asp:Label ID="lblClaimedAmt" runat="server" Text='<%# Eval("ClaimedAmt") %>'></asp:Label> <asp:Label ID="lblConvClaimedAmt" runat="server" Text='<%# Eval("ConvRate") %>'></asp:Label></div>
                        <div id="divApproveAmt" runat="server"><asp:Label ID="lblApproveAmt" runat="server" Text='<%# Eval("ApproveAmt") %>'></asp:Label> <asp:Label ID="lblConvApproveAmt" runat="server" Text='<%# Eval("ConvRate") %>'></asp:Label></div>
                        <div id="divDisApproveAmt" runat="server"><asp:Label ID="lblDisApproveAmt" runat="server" Text='<%# Eval("DisApproveAmt") %>'></asp:Label> <asp:Label ID="lblConvDisApproveAmt" runat="server" Text='<%# Eval("ConvRate") %>'></asp:Label></div>
                        <div id="divtxtApproveAmt" runat="server"><asp:TextBox ID="txtApproveAmt" runat="server" Text='<%# Eval("ApproveAmt") %>'></asp:TextBox></div>
                        <p><%# Eval("Remarks") %></p>
                        <asp:HyperLink ID="lnkVouchDoc" runat="server" Text='<%# Eval("VouchDoc") %>'></asp:HyperLink>
                        <asp:HyperLink ID="lnkPayBill" runat="server" Text='<%# Eval("VouchPayBillDoc") %>'></asp:HyperLink>
                        <asp:HiddenField ID="hdnExpenseID" runat="server" Value='<%# Eval("ExpenseID") %>' />
                        <asp:HiddenField ID="hdnSerialNo" runat="server" Value='<%# Eval("SerialNo") %>' />
                        <asp:HiddenField ID="hdnVouchNo" runat="server" Value='<%# Eval("VouchNo") %>' />
                        <asp:HiddenField ID="hdnDisApproveAmt" runat="server" Value='<%# Eval("DisApproveAmt") %>' />
                        <asp:HiddenField ID="hdnRemarks" runat="server" Value='<%# Eval("Remarks") %>' />
                        <asp:HiddenField ID="hdnCurrencyId" runat="server" Value='<%# Eval("CurrencyId") %>' />
                        <asp:HiddenField ID="hdnConvRate" runat="server" Value='<%# Eval("ConvRate") %>' />
                        <asp:HiddenField ID="hdnVouchDoc" runat="server" Value='<%# Eval("VouchDoc") %>' />
                        <asp:HiddenField ID="hdnPayBillDoc" runat="server" Value='<%# Eval("VouchPayBillDoc") %>' />
                        <asp:HiddenField ID="hdnAllowAddAmt" runat="server" Value='<%# Eval("AllowAddAmt") %>' />
                        <asp:HiddenField ID="hdnempcode" runat="server" Value='<%# Eval("emp_code") %>' />
                        <asp:HiddenField ID="hdnRate" runat="server" />
                        <asp:HiddenField ID="hdnRateVal" runat="server" />
                        <asp:HiddenField ID="hdnUnit" runat="server" />
                        <asp:HiddenField ID="hdnJobIDValue" runat="server" />
                        <asp:HiddenField ID="hdnInvoiceNOValue" runat="server" />
                        <asp:HiddenField ID="hdnprojectid" runat="server" />
                        <asp:HiddenField ID="hdnVendorName" runat="server" />
                        <asp:HiddenField ID="hdnLocation" runat="server" />
                        <asp:HiddenField ID="hdnGSTNo" runat="server" />
                        <asp:HiddenField ID="hdnGST_GrossAmt" runat="server" />
                        <asp:HiddenField ID="hdnIGSTAmt" runat="server" />
                        <asp:HiddenField ID="hdnSGSTAmt" runat="server" />
                        <asp:HiddenField ID="hdnCGSTAmt" runat="server" />
                        <asp:HiddenField ID="hdnUGSTAmt" runat="server" />
                        <asp:HiddenField ID="hdnGSTRegVendor" runat="server" />
                        <asp:HiddenField ID="hdnUnRegVendor" runat="server" />
                        <asp:HiddenField ID="hdnCompRegVendor" runat="server" />
                        <asp:HiddenField ID="hdnDAType1" runat="server" />
                        <asp:HiddenField ID="hdnDAType2" runat="server" />
                    </div>
                </ItemTemplate>
            </asp:ListView>
            <asp:Button ID="btnCancel" runat="server" Text="Cancel" CssClass="bgbutton" OnClick="btnCancel_Click" />
        </div>
        <asp:Panel ID="pnlEdit" runat="server">
            <asp:DropDownList ID="drpAppStatus" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpAppStatus_SelectedIndexChanged"></asp:DropDownList>
            <asp:TextBox ID="txtRemark" runat="server" TextMode="MultiLine" placeholder="Remark"></asp:TextBox>
            <asp:Button ID="btnSave" runat="server" Text="Save" CssClass="bgbutton" OnClick="btnSave_Click" />
        </asp:Panel>
        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
        <asp:Label ID="lblMsg" runat="server" CssClass="noFound"></asp:Label>
        <asp:HiddenField ID="hdnReqestFilter" runat="server" />
        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
        <asp:HiddenField ID="hdnShowAttenDayTypeTE" runat="server" />
        <asp:HiddenField ID="hdnSetBackDateExpLimitforApr" runat="server" />
        <asp:HiddenField ID="hdnIsShowCurrency" runat="server" />
        <asp:HiddenField ID="hdnCityTypeID" runat="server" />
        <asp:HiddenField ID="hdnExpToDate" runat="server" />
        <asp:HiddenField ID="hdnFromDate" runat="server" />
        <asp:HiddenField ID="hdnSingleEmpCode" runat="server" />
        <asp:HiddenField ID="hdnSingleVouchNo" runat="server" />
        <asp:HiddenField ID="hdnisChkCutoff" runat="server" />
    </div>
</asp:Content>
