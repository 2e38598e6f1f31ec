<%@ Page Title="" Language="C#" MasterPageFile="~/SpineMaster.master" AutoEventWireup="true"
    EnableEventValidation="false" CodeFile="expenseentry.aspx.cs" Inherits="Expense_ExpenseEntry" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
    <div>
        <div id="divFinalView" runat="server">
            <div class="leaveRow">
                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label runat="server" ID="lblAppDate" Text="App. Date"></asp:Label>
                    </div>
                    <asp:Label runat="server" ID="lblApplicationDate" ForeColor="White" Font-Bold="true"></asp:Label>
                </div>
                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label runat="server" ID="lblFrmDt" Text="From"></asp:Label>
                    </div>
                    <div class="leaveInput leaveLabel">
                        <asp:Label runat="server" ID="lblFromDate" ForeColor="White" Font-Bold="true"></asp:Label>
                    </div>
                </div>
                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label runat="server" ID="lblTDt" Text="To"></asp:Label>
                    </div>
                    <div class="leaveInput leaveLabel">
                        <asp:Label runat="server" ID="lblToDate" ForeColor="White" Font-Bold="true"></asp:Label>
                    </div>
                </div>
                
                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label runat="server" ID="lblProject" Text="Project Name"></asp:Label>
                    </div>
                    <div class="leaveInput">
                        <asp:HiddenField ID="hdnproject" runat="server" />
                        <asp:DropDownList ID="drpProject" runat="server" >
                        </asp:DropDownList>
                    </div>
                </div>
                <div class="leaveRow">
                    <div class="leaveLabel">
                        
                        <asp:Label runat="server" ID="lblNarration" Text="Narration"></asp:Label>
                    </div>
                    <asp:TextBox ID="txtNarr" CssClass="input1 forNormal" runat="server" TextMode="MultiLine"></asp:TextBox>
                    <p class="loginLabel" id="leftChar">
                    </p>
                </div>
                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label runat="server" ID="lblClaimType" Text="ClaimType *"></asp:Label>
                    </div>
                    <div class="leaveInput">
                        <asp:DropDownList ID="drpClaimType" runat="server" >
                        </asp:DropDownList>
                    </div>
                </div>
                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label runat="server" ID="lblExpCategory" Text="Expense Category *"></asp:Label>
                    </div>
                    <asp:SqlDataSource ID="SqlDataSource3" runat="server" ></asp:SqlDataSource>
                    <div class="leaveInput">
                        <asp:DropDownList ID="drpExpCategory" runat="server" DataSourceID="SqlDataSource3" >
                        </asp:DropDownList>
                    </div>
                </div>
                <div>
                    <asp:HiddenField ID="hdnRestrictFutureDtTE" runat="server" />
                    <asp:HiddenField ID="hdnIsSubmitHOD" runat="server" />
                    <asp:HiddenField ID="hdnDedExpAmtForUpdateProcess" runat="server" />
                    <asp:HiddenField ID="hdnVouchNoForUpdateProcess" runat="server" Value="0" />
                    <asp:HiddenField ID="hdnShowTravelReqTE" runat="server" />
                    <asp:HiddenField ID="hdnCheckODTE" runat="server" />
                    <asp:HiddenField ID="hdnRestrictDuplicateDtTE" runat="server" />
                    <asp:HiddenField ID="hdnRestrictDuplicateDt" runat="server" />
                    <asp:HiddenField ID="hdnShowAttenDayTypeTE" runat="server" />
                    
                    <asp:HiddenField ID="hdnUploadedFile" runat="server" />
                     <asp:HiddenField ID="hdnUploadedPaymentFile" runat="server" />
                    <asp:HiddenField ID="hdnEmpTCode" runat="server" />
                    <asp:HiddenField ID="hdnAttachmentCompulsory" runat="server" />
                    <asp:HiddenField ID="hdnBackdate" runat="server" />
                    <asp:HiddenField ID="hdnAllowExpenseonAttenType" runat="server" />
                    <asp:HiddenField ID="hdnAllowExpenseonDayType" runat="server" />
                    <asp:HiddenField ID="hdnAttenTypeforExpense" runat="server" />
                </div>
                <div class="leaveButton">
                    <asp:Button ID="btnSaveToDB" runat="server" CssClass="input1 button" Text="Add Voucher"
                        OnClick="btnSaveToDB_Click" OnClientClick="return validateProject();" Style="width: 45% !important;" />
                    <asp:Button ID="btnCancelFromDB" runat="server" CssClass="input1 button" Text="Cancel"
                        OnClick="btnCancelFromDB_Click" />
                </div>
                <div class="errorDivBlock">
                    <asp:Label ID="lblErrorFinal" runat="server" ForeColor="Red"> </asp:Label>
                    <asp:Label ID="lblMsgFinal" runat="server" CssClass="noFound"></asp:Label>
                </div>
            </div>
        </div>
    </div>
    <asp:HiddenField ID="hdntravelReqID" runat="server" />
        <asp:HiddenField ID="hdnCityTypeID" runat="server" />
        <asp:HiddenField ID="hdnGetAttnProcCheck" runat="server" />
        <asp:HiddenField ID="hdnJobID" runat="server" />
        <asp:HiddenField ID="hdnInvoiceNo" runat="server" />
        <asp:HiddenField ID="hdnShowCurrConv" runat="server" />
        <asp:HiddenField ID="hdnLockCurRate" runat="server" />
        <asp:HiddenField ID="hdnDefaultCurrency" runat="server" />
        <asp:HiddenField ID="hdnShowProjectExpItem" runat="server" />
        <asp:HiddenField ID="hdnIsNarrationOrRemarkMandatory" runat="server" />
        <asp:HiddenField ID="hdnForAllowAddAmt" runat="server" />
        <asp:HiddenField ID="hdnForConfirmAddAmt" runat="server" />

        <asp:HiddenField ID="hdnAction" runat="server" />
        <asp:HiddenField ID="hdnForCkeckAllowAddAmt" runat="server" />
        <asp:HiddenField ID="hdnExpFileUpload" runat="server" />
        <asp:HiddenField ID="hdnExpPayFileUpload" runat="server" />
        <asp:HiddenField ID="hdnShowGSTDetails" runat="server" />
        <asp:HiddenField ID="hdnIsFilterVisible" runat="server" Value="0" />
        <asp:HiddenField ID="hdnClaimType" runat="server" />
        <asp:HiddenField ID="hdnClaimFromDate" runat="server" />
        <asp:HiddenField ID="hdnClaimToDate" runat="server" />

        <asp:Literal ID="ltrOtherDetails" runat="server"></asp:Literal>
        <asp:Label ID="lblDailyAmt" runat="server" Text="0"></asp:Label>
        <asp:Label ID="lblDayInstance" runat="server" Text="0"></asp:Label>
</asp:Content>
