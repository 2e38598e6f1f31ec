<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" EnableEventValidation="false" Inherits="Expense_ExpenseEntry" %>
<%-- Expense voucher entry; written plainly (the generated class lacks pieces, the fragment belongs to another master): the controls the code-behind (073_ASP Expense_ExpenseEntry.cs) uses. --%>
<script runat="server">
    // Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
    // The note's iframe (lvnote) is of Mono's stand-in type HtmlIframe, which several bin assemblies define, so markup can't name it: it is made from the field's type.
    protected override void OnInit(EventArgs e)
    {
        // Like .NET, a source with no select command yet selects nothing (Mono opens the connection).
        foreach (var s in new[] { SqlDataSource1, SqlDataSource2, SqlDataSource3, SqlDataSource4, SqlDataSource5 })
        {
            var c = s.SelectParameters;
            var src = s;
            s.Selecting += (o, a) => a.Cancel = src.SelectCommand == "";
        }
        var f = typeof(Expense_ExpenseEntry).GetField("lvnote", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
        var note = (Control)Activator.CreateInstance(f.FieldType);
        note.ID = "lvnote";
        f.SetValue(this, note);
        spNote.Parent.Controls.AddAt(spNote.Parent.Controls.IndexOf(spNote) + 1, note);
        base.OnInit(e);
    }
</script>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>
    <div class="container">
        <div class="titleLeaveList">
            <h3><asp:Label ID="lblTopHeader" runat="server"></asp:Label></h3>
            <asp:Label ID="lblHeader" runat="server"></asp:Label>
        </div>
        <div class="backbutton padTop"><asp:HyperLink ID="btnBack" runat="server">Back</asp:HyperLink></div>
        <span id="spNote" runat="server">Note</span>
        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label> <asp:Label ID="lblMsg" runat="server"></asp:Label>
        <div id="divListView" runat="server">
            <asp:Button ID="btnAddExpense" runat="server" Text="Add Expense" OnClick="btnAddExpense_Click" />
            <asp:Button ID="btnRemove" runat="server" Text="Remove" OnClick="btnRemove_Click" />
            <i id="iFilter" runat="server">Filter</i>
            <div id="divFilter" runat="server">
                <div id="divWithRadionOption1" runat="server">
                    <asp:RadioButton ID="rdWithTravel1" runat="server" GroupName="Travel1" Text="With Travel Request" AutoPostBack="true" OnCheckedChanged="rdWithTravel_CheckedChanged" />
                    <asp:RadioButton ID="rdWithoutTravel2" runat="server" GroupName="Travel1" Text="Without Travel Request" AutoPostBack="true" OnCheckedChanged="rdWithoutTravel_CheckedChanged" />
                </div>
                <div id="divdrpClaimType2" runat="server"><asp:Label ID="Label20" runat="server" Text="Claim Type"></asp:Label>
                    <asp:DropDownList ID="drpClaimType2" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpClaimType2_SelectedIndexChanged"></asp:DropDownList></div>
                <div id="divTravelReqfront" runat="server"><asp:Label ID="Label6" runat="server" Text="Travel Request"></asp:Label>
                    <asp:DropDownList ID="drpTravelReq" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpTravelReq_SelectedIndexChanged"></asp:DropDownList>
                    <asp:SqlDataSource ID="SqlDataSource4" runat="server"></asp:SqlDataSource></div>
                <div id="divExpenseList" runat="server">
                    <asp:Label ID="Label8" runat="server" Text="Travel Type *"></asp:Label>
                    <asp:DropDownList ID="ddlTravelType1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddlTravelType1_SelectedIndexChanged"></asp:DropDownList>
                    <asp:Label ID="lblCity1" runat="server" Text="City *"></asp:Label>
                    <asp:DropDownList ID="ddlCity1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddlCity1_SelectedIndexChanged"></asp:DropDownList>
                </div>
                <asp:Label ID="lblFromExpDate" runat="server" Text="From"></asp:Label> <asp:TextBox ID="txtFromExpDate" runat="server"></asp:TextBox>
                <asp:Label ID="lblToExpDate" runat="server" Text="To"></asp:Label> <asp:TextBox ID="txtToExpDate" runat="server"></asp:TextBox>
                <asp:Button ID="btnFilter" runat="server" Text="Filter" OnClick="btnFilter_Click" />
                <asp:Button ID="btnReset" runat="server" Text="Reset" OnClick="btnReset_Click" />
            </div>
            <div id="divForChecking" runat="server">
                <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource5" OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound"
                    OnSelectedIndexChanged="ListView1_SelectedIndexChanged" OnPagePropertiesChanging="OnPagePropertiesChanging">
                    <LayoutTemplate>
                        <table>
                            <tr><th><asp:CheckBox ID="chkItem1" runat="server" AutoPostBack="true" OnCheckedChanged="chkItem1_CheckedChanged" /></th><th>Date</th><th>Expense</th>
                                <th><asp:Label ID="lblAmtHeader" runat="server" Text="Amount"></asp:Label></th><th>Remarks</th><th>Documents</th></tr>
                            <tr id="itemPlaceholder" runat="server"></tr>
                        </table>
                    </LayoutTemplate>
                    <ItemTemplate>
                        <tr>
                            <td><asp:CheckBox ID="chkItem" runat="server" AutoPostBack="true" OnCheckedChanged="chkItem_CheckedChanged" />
                                <asp:HiddenField ID="hdnSerialNo" runat="server" Value='<%# Eval("SerialNo") %>' />
                                <asp:HiddenField ID="hdnExpenseID" runat="server" Value='<%# Eval("ExpenseID") %>' />
                                <asp:HiddenField ID="hdnCurrencyId" runat="server" Value='<%# Eval("CurrencyId") %>' />
                                <asp:HiddenField ID="hdnConvRate" runat="server" Value='<%# Eval("ConvRate") %>' />
                                <asp:HiddenField ID="hdnFileName" runat="server" Value='<%# Eval("VouchDoc") %>' />
                                <asp:HiddenField ID="hdnPayBill" runat="server" Value='<%# Eval("VouchPayBillDoc") %>' />
                                <asp:HiddenField ID="hdnemp_code" runat="server" Value='<%# Eval("emp_code") %>' />
                                <asp:HiddenField ID="hdnRateValue" runat="server" Value='<%# Eval("RateValue") %>' />
                                <asp:HiddenField ID="hdnRate" runat="server" Value='<%# Eval("Rate") %>' />
                                <asp:HiddenField ID="hdnJobIDValue" runat="server" Value='<%# Eval("JobID") %>' />
                                <asp:HiddenField ID="hdnInvoiceNOValue" runat="server" Value='<%# Eval("InvoiceNO") %>' />
                                <asp:HiddenField ID="hdnExpGroupID" runat="server" Value='<%# Eval("GroupId") %>' />
                                <asp:HiddenField ID="hdnAllowAddAmt" runat="server" Value='<%# Eval("AllowAddAmt") %>' />
                                <asp:HiddenField ID="hdnVendorName" runat="server" Value='<%# Eval("VendorName") %>' />
                                <asp:HiddenField ID="hdnLocation" runat="server" Value='<%# Eval("Location") %>' />
                                <asp:HiddenField ID="hdnGSTNo" runat="server" Value='<%# Eval("GSTNo") %>' />
                                <asp:HiddenField ID="hdnGST_GrossAmt" runat="server" Value='<%# Eval("GST_GrossAmt") %>' />
                                <asp:HiddenField ID="hdnIGSTAmt" runat="server" Value='<%# Eval("IGSTAmt") %>' />
                                <asp:HiddenField ID="hdnSGSTAmt" runat="server" Value='<%# Eval("SGSTAmt") %>' />
                                <asp:HiddenField ID="hdnCGSTAmt" runat="server" Value='<%# Eval("CGSTAmt") %>' />
                                <asp:HiddenField ID="hdnUGSTAmt" runat="server" Value='<%# Eval("UGSTAmt") %>' />
                                <asp:HiddenField ID="hdnGSTRegVendor" runat="server" Value='<%# Eval("GSTRegVendor") %>' />
                                <asp:HiddenField ID="hdnUnRegVendor" runat="server" Value='<%# Eval("UnRegVendor") %>' />
                                <asp:HiddenField ID="hdnCompRegVendor" runat="server" Value='<%# Eval("CompRegVendor") %>' />
                                <asp:HiddenField ID="hdnDAType1" runat="server" /><asp:HiddenField ID="hdnDAType2" runat="server" />
                                <asp:HiddenField ID="hdnAttachmentValue" runat="server" /><asp:HiddenField ID="hdnPaybillDoc" runat="server" /></td>
                            <td><asp:Label ID="lblExpenseDt" runat="server" Text='<%# Eval("ExpenseDt") %>'></asp:Label></td>
                            <td><%# Eval("ExpenseName") %> <asp:Label ID="lblProjectName" runat="server" Text='<%# Eval("GroupName") %>'></asp:Label></td>
                            <td><asp:Label ID="lblCurrency" runat="server" Text='<%# Eval("CurrencyName") %>'></asp:Label> <asp:Label ID="lblClaimedAmt" runat="server" Text='<%# Eval("ClaimedAmt") %>'></asp:Label>
                                <asp:Label ID="lblConvClaimedAmt" runat="server" Text='<%# Eval("ConvRate") %>'></asp:Label></td>
                            <td><asp:Literal ID="lblRemarks" runat="server" Text='<%# Eval("Remarks") %>'></asp:Literal></td>
                            <td><asp:HyperLink ID="lnkVouchDoc" runat="server" Text='<%# Eval("VouchDoc") %>'></asp:HyperLink>
                                <asp:ImageButton ID="imgDelFile" runat="server" Visible="false" ImageUrl="~/images/remove.jpg" OnClick="imgDelFile_Click" />
                                <asp:HyperLink ID="lnkPaybill" runat="server" Text='<%# Eval("VouchPayBillDoc") %>'></asp:HyperLink>
                                <asp:ImageButton ID="imgDelPaybill" runat="server" Visible="false" ImageUrl="~/images/remove.jpg" OnClick="imgDelPaybill_Click" /></td>
                        </tr>
                    </ItemTemplate>
                </asp:ListView>
                <asp:SqlDataSource ID="SqlDataSource5" runat="server"></asp:SqlDataSource>
                <asp:Button ID="btnFinalSubmit" runat="server" Text="Final Submit" OnClick="btnFinalSubmit_Click" />
            </div>
        </div>
        <div id="divEditView" runat="server">
            <asp:Label ID="lblError1" runat="server" ForeColor="Red"></asp:Label> <asp:Label ID="lblMsgEdit" runat="server"></asp:Label>
            <asp:HiddenField ID="hdnDo_Upload" runat="server" /><asp:HiddenField ID="hdnDo_Payment_Upload" runat="server" />
            <div id="divWithRadionOption" runat="server">
                <asp:RadioButton ID="rdWithTravel" runat="server" GroupName="Travel" Text="With Travel Request" AutoPostBack="true" OnCheckedChanged="rdWithTravel_CheckedChanged" />
                <asp:RadioButton ID="rdWithoutTravel" runat="server" GroupName="Travel" Text="Without Travel Request" AutoPostBack="true" OnCheckedChanged="rdWithoutTravel_CheckedChanged" />
            </div>
            <div id="divClaimType1" runat="server"><asp:Label ID="lblClaimType1" runat="server" Text="Claim Type"></asp:Label>
                <asp:DropDownList ID="drpClaimType1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpClaimType1_SelectedIndexChanged"></asp:DropDownList></div>
            <div id="divTravelReq" runat="server"><asp:Label ID="Label7" runat="server" Text="Travel Request"></asp:Label>
                <asp:DropDownList ID="ddlTravelReq" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddlTravelReq_SelectedIndexChanged"></asp:DropDownList></div>
            <asp:Label ID="lblTravelType" runat="server" Text="Travel Type *"></asp:Label>
            <asp:DropDownList ID="ddlTravelType" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddlTravelType_SelectedIndexChanged"></asp:DropDownList>
            <div id="divFromCity" runat="server"><asp:Label ID="lblFromCity1" runat="server" Text="From City"></asp:Label> <asp:Label ID="lblFromCity" runat="server"></asp:Label></div>
            <asp:Label ID="lblCity" runat="server" Text="City *"></asp:Label>
            <asp:DropDownList ID="ddlCity" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddlCity_SelectedIndexChanged"></asp:DropDownList>
            <asp:Panel ID="pnlExpenseItem" runat="server" Visible="false">
                <asp:Label ID="Label1" runat="server" Text="Date *"></asp:Label>
                <asp:TextBox ID="txtDate" runat="server" AutoPostBack="true" OnTextChanged="txtDate_TextChanged"></asp:TextBox> <asp:Label ID="lblAttenType" runat="server"></asp:Label>
                <asp:Label ID="Label3" runat="server" Text="Expense *"></asp:Label>
                <asp:SqlDataSource ID="SqlDataSource2" runat="server"></asp:SqlDataSource>
                <asp:DropDownList ID="ddExpense" runat="server" DataSourceID="SqlDataSource2" DataTextField="ExpenseName" DataValueField="ExpenseID" AutoPostBack="true" OnSelectedIndexChanged="ddExpense_SelectedIndexChanged"></asp:DropDownList>
                <input type="button" id="btnLimit" runat="server" value="Limits" />
                <div id="divExpenseLimit" runat="server">
                    <asp:Literal ID="ltrOtherDetails" runat="server"></asp:Literal>
                    Daily <asp:Label ID="lblDailyAmt" runat="server"></asp:Label> <asp:Label ID="lblDayInstance" runat="server"></asp:Label>
                    Monthly <asp:Label ID="lblMonthlyAmt" runat="server"></asp:Label> <asp:Label ID="lblMonthInstance" runat="server"></asp:Label>
                    Yearly <asp:Label ID="lblYearlyAmt" runat="server"></asp:Label> <asp:Label ID="lblYearInstance" runat="server"></asp:Label>
                    <asp:Label ID="lblIsAllowAdditionalAmt" runat="server"></asp:Label>
                </div>
                <asp:Label ID="Label2" runat="server" Text="Currency"></asp:Label>
                <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
                <asp:DropDownList ID="ddCurrencyName" runat="server" DataSourceID="SqlDataSource1" DataTextField="CurrencyName" DataValueField="CurrencyId" AutoPostBack="true" OnSelectedIndexChanged="ddCurrencyName_SelectedIndexChanged"></asp:DropDownList>
                <asp:Label ID="Label4" runat="server" Text="Conversion Rate"></asp:Label>
                <asp:TextBox ID="txtExpConvRate" runat="server" AutoPostBack="true" OnTextChanged="txtExpConvRate_TextChanged"></asp:TextBox>
                Rate <asp:Label ID="lblRate" runat="server"></asp:Label> / <asp:Label ID="lblUnit" runat="server"></asp:Label>
                <asp:TextBox ID="txtUnitVale" runat="server" AutoPostBack="true" OnTextChanged="txtUnitVale_TextChanged"></asp:TextBox>
                <asp:Label ID="Label5" runat="server" Text="Amount *"></asp:Label> <asp:TextBox ID="txtAmount" runat="server" Enabled="false" onchange="calcFinalAmt();"></asp:TextBox>
                <asp:Label ID="lblFinalAmount" runat="server" Text="Final Amount"></asp:Label> <asp:TextBox ID="txtExpFnlAmt" runat="server"></asp:TextBox>
                <asp:Label ID="lblProjectExpItem" runat="server" Text="Project" Visible="false"></asp:Label> <asp:DropDownList ID="ddlProjectExpItem" runat="server" Visible="false"></asp:DropDownList>
                <div id="divJobID" runat="server"><asp:Label ID="Label9" runat="server" Text="Job ID"></asp:Label> <asp:TextBox ID="txtJobID" runat="server"></asp:TextBox></div>
                <div id="divInvoiceNo" runat="server"><asp:Label ID="Label10" runat="server" Text="Invoice No"></asp:Label> <asp:TextBox ID="txtInvoiceNo" runat="server"></asp:TextBox></div>
                <asp:Label ID="lblAttachment" runat="server" Text="Attach Document"></asp:Label> <asp:FileUpload ID="fileUpload1" runat="server" />
                <asp:HyperLink ID="lnkExpVouchDoc" runat="server"></asp:HyperLink> <asp:ImageButton ID="imgDelFile1" runat="server" ImageUrl="~/images/remove.jpg" OnClick="imgDelFile1_Click" />
                <asp:Label ID="lblPaymentBill" runat="server" Text="Payment Bill"></asp:Label> <asp:FileUpload ID="fileUpload2" runat="server" />
                <asp:HyperLink ID="lnkPAymentbill" runat="server"></asp:HyperLink> <asp:ImageButton ID="imgDelPAyFile" runat="server" ImageUrl="~/images/remove.jpg" OnClick="imgDelPAyFile_Click" />
                <asp:Label ID="LabelRemarks" runat="server" Text="Remarks"></asp:Label> <asp:TextBox ID="txtRemarks" runat="server" TextMode="MultiLine"></asp:TextBox>
                <div id="divVendor" runat="server">
                    <asp:CheckBox ID="chkshowGSTCreditdetails" runat="server" Text="GST credit details" onclick="ShowGSTDetails();" />
                    <div id="dvGSTDetails" runat="server">
                        <asp:Label ID="Label11" runat="server" Text="Vendor"></asp:Label> <asp:TextBox ID="txtVendorName" runat="server"></asp:TextBox>
                        <asp:Label ID="Label12" runat="server" Text="Location"></asp:Label> <asp:TextBox ID="txtLocation" runat="server"></asp:TextBox>
                        <asp:Label ID="Label13" runat="server" Text="GSTIN"></asp:Label> <asp:TextBox ID="txtGSTNo" runat="server"></asp:TextBox>
                        <asp:Label ID="Label14" runat="server" Text="Gross"></asp:Label> <asp:TextBox ID="txtGrossAmt" runat="server" onchange="calcGSTVal();"></asp:TextBox>
                        <asp:Label ID="Label15" runat="server" Text="IGST"></asp:Label> <asp:TextBox ID="txtIGST" runat="server" onchange="calcGSTVal();"></asp:TextBox>
                        <asp:Label ID="Label16" runat="server" Text="SGST"></asp:Label> <asp:TextBox ID="txtSGST" runat="server" onchange="calcGSTVal();"></asp:TextBox>
                        <asp:Label ID="Label17" runat="server" Text="CGST"></asp:Label> <asp:TextBox ID="txtCGST" runat="server" onchange="calcGSTVal();"></asp:TextBox>
                        <asp:Label ID="Label18" runat="server" Text="UGST"></asp:Label> <asp:TextBox ID="txtUGST" runat="server" onchange="calcGSTVal();"></asp:TextBox>
                        <asp:Label ID="Label19" runat="server" Text="Total"></asp:Label> <asp:TextBox ID="lblTotal" runat="server"></asp:TextBox>
                        <asp:CheckBox ID="chkGstRegvendor" runat="server" Text="Registered" /> <asp:CheckBox ID="chkUnRegvendor" runat="server" Text="Unregistered" />
                        <asp:CheckBox ID="chkCompRegvendor" runat="server" Text="Composition" />
                    </div>
                </div>
                <asp:Label ID="lblAddedAmt" runat="server"></asp:Label>
                <asp:Button ID="btnSave" runat="server" Text="Save" ValidationGroup="groupSave" OnClick="btnSave_Click" />
                <asp:Button ID="btnCancel" runat="server" Text="Cancel" OnClick="btnCancel_Click" />
                <asp:Button ID="btnDone" runat="server" Text="Done" OnClick="btnDone_Click" />
            </asp:Panel>
            <div id="div1" runat="server" style="display:none">
                <asp:Literal ID="Literal1" runat="server"></asp:Literal>
                <asp:Label ID="lblwarningMsg" runat="server"></asp:Label> <asp:Label ID="lblwarningMsg1" runat="server"></asp:Label>
                <asp:Button ID="btnSaveEpense" runat="server" Text="Yes" OnClick="btnSave_Click" /> <asp:Button ID="btnCancle" runat="server" Text="No" OnClick="btnCancle_Click" />
            </div>
        </div>
        <div id="divFinalView" runat="server">
            <asp:Label ID="lblErrorFinal" runat="server" ForeColor="Red"></asp:Label> <asp:Label ID="lblMsgFinal" runat="server"></asp:Label>
            <asp:Label ID="lblAppDate" runat="server" Text="Application Date"></asp:Label> <asp:Label ID="lblApplicationDate" runat="server"></asp:Label>
            <asp:Label ID="lblFrmDt" runat="server" Text="From"></asp:Label> <asp:Label ID="lblFromDate" runat="server"></asp:Label>
            <asp:Label ID="lblTDt" runat="server" Text="To"></asp:Label> <asp:Label ID="lblToDate" runat="server"></asp:Label>
            <asp:Label ID="lblProject" runat="server" Text="Project"></asp:Label> <asp:DropDownList ID="drpProject" runat="server"></asp:DropDownList>
            <asp:Label ID="lblNarration" runat="server" Text="Narration"></asp:Label> <asp:TextBox ID="txtNarr" runat="server" TextMode="MultiLine"></asp:TextBox>
            <asp:Label ID="lblClaimType" runat="server" Text="Claim Type"></asp:Label> <asp:DropDownList ID="drpClaimType" runat="server"></asp:DropDownList>
            <asp:Label ID="lblExpCategory" runat="server" Text="Expense Category"></asp:Label>
            <asp:SqlDataSource ID="SqlDataSource3" runat="server"></asp:SqlDataSource>
            <asp:DropDownList ID="drpExpCategory" runat="server" DataSourceID="SqlDataSource3"></asp:DropDownList>
            <asp:Button ID="btnSaveToDB" runat="server" Text="Submit" OnClick="btnSaveToDB_Click" />
            <asp:Button ID="btnCancelFromDB" runat="server" Text="Cancel" OnClick="btnCancelFromDB_Click" />
        </div>
        <asp:HiddenField ID="hdnproject" runat="server" /><asp:HiddenField ID="hdnRestrictFutureDtTE" runat="server" /><asp:HiddenField ID="hdnIsSubmitHOD" runat="server" />
        <asp:HiddenField ID="hdnDedExpAmtForUpdateProcess" runat="server" /><asp:HiddenField ID="hdnVouchNoForUpdateProcess" runat="server" /><asp:HiddenField ID="hdnShowTravelReqTE" runat="server" />
        <asp:HiddenField ID="hdnCheckODTE" runat="server" /><asp:HiddenField ID="hdnRestrictDuplicateDtTE" runat="server" /><asp:HiddenField ID="hdnRestrictDuplicateDt" runat="server" />
        <asp:HiddenField ID="hdnShowAttenDayTypeTE" runat="server" /><asp:HiddenField ID="hdnUploadedFile" runat="server" /><asp:HiddenField ID="hdnUploadedPaymentFile" runat="server" />
        <asp:HiddenField ID="hdnEmpTCode" runat="server" /><asp:HiddenField ID="hdnAttachmentCompulsory" runat="server" /><asp:HiddenField ID="hdnBackdate" runat="server" />
        <asp:HiddenField ID="hdnAllowExpenseonAttenType" runat="server" /><asp:HiddenField ID="hdnAllowExpenseonDayType" runat="server" /><asp:HiddenField ID="hdnAttenTypeforExpense" runat="server" />
        <asp:HiddenField ID="hdntravelReqID" runat="server" /><asp:HiddenField ID="hdnCityTypeID" runat="server" /><asp:HiddenField ID="hdnGetAttnProcCheck" runat="server" />
        <asp:HiddenField ID="hdnJobID" runat="server" /><asp:HiddenField ID="hdnInvoiceNo" runat="server" /><asp:HiddenField ID="hdnShowCurrConv" runat="server" />
        <asp:HiddenField ID="hdnLockCurRate" runat="server" /><asp:HiddenField ID="hdnDefaultCurrency" runat="server" /><asp:HiddenField ID="hdnShowProjectExpItem" runat="server" />
        <asp:HiddenField ID="hdnIsNarrationOrRemarkMandatory" runat="server" /><asp:HiddenField ID="hdnForAllowAddAmt" runat="server" /><asp:HiddenField ID="hdnForConfirmAddAmt" runat="server" />
        <asp:HiddenField ID="hdnAction" runat="server" /><asp:HiddenField ID="hdnForCkeckAllowAddAmt" runat="server" /><asp:HiddenField ID="hdnExpFileUpload" runat="server" />
        <asp:HiddenField ID="hdnExpPayFileUpload" runat="server" /><asp:HiddenField ID="hdnShowGSTDetails" runat="server" /><asp:HiddenField ID="hdnIsFilterVisible" runat="server" />
        <asp:HiddenField ID="hdnClaimType" runat="server" /><asp:HiddenField ID="hdnClaimFromDate" runat="server" /><asp:HiddenField ID="hdnClaimToDate" runat="server" />
    </div>
</asp:Content>
