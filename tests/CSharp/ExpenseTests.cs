/*
 * Drives the expense pages end to end: the employee's voucher lists and details, the reimbursement
 * details, the approver's list with its approve and reject saves, and the entry page from adding a
 * line to submitting a voucher. Tests read what the pages render and then confirm the database
 * state with SQL through Db. As opens a session for a role and employee code. Approvals, Item,
 * Open, Line and Save make up the approver flow; AddLine and Submit replay the entry page's
 * postbacks in order. Tests that change shared rows put them back in finally blocks.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Site;
using Xunit;

[Collection("site")]
public class ExpenseTests
{
    readonly SiteFixture site;
    public ExpenseTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// P prefixes client element ids, which are read back; N prefixes form field names, which are
    /// posted.
    /// </summary>
    const string P = "ctl00_BodyContentPlaceHolder_";
    const string N = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// Base64url without padding, the form the pages' query values use. For example, "A" gives
    /// "QQ==", which becomes "QQ".
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

    Browser As(string who, int emp)
    {
        var b = site.NewBrowser();
        // Employee 1004 also gets a name and T-code in the session, and these appear in the
        // submission mail.
        b.Get("TestSession.aspx?as=" + who + "&set=EmpCode:" + emp + (emp == 1004 ? ",EmpName:Suresh Rao,EmpTCode:EMP1004" : ""));
        return b;
    }

    [Fact]
    public void EmployeeListsHisVouchersByStatusAndOpensOne()
    {
        var b = As("employee", 1004).Get("Expense/ExpenseEmpList.aspx?rp=" + Enc("In Process"));
        Assert.Equal("Recent Applications", b.Text(P + "lblHeader"));
        Assert.Contains("Vendor visit, Pune", b.Html);
        Assert.DoesNotContain("Stock audit meals", b.Html);
        // ctl01 is the first item of ListView1, so this opens the first listed voucher.
        b.Post(eventTarget: N + "ListView1$ctl01$lnkViewDetail");
        Assert.Equal("Voucher No. : 9001", b.Text(P + "lblVouchNoD"));
        Assert.Contains("Airport taxi", b.Html);
        Assert.Equal("Domestic", b.Text(P + "lblTravelType"));
        Assert.Equal("Pune", b.Text(P + "lblCity"));
        // The voucher left out of the In Process list appears under Approved.
        Assert.Contains("Stock audit meals", As("employee", 1004).Get("Expense/ExpenseEmpList.aspx?rp=" + Enc("Approved")).Html);
    }

    [Fact]
    public void ConvertedAmountsOfAnApprovedLineFollowTheApprovedAmount()
    {
        site.Scalar("HRDB", "UPDATE WebUserSetup SET ShowCurrConvTE = 'Y'");
        // The converted approved amount should be ApproveAmt times ConvRate: 300 × 2 = 600.00.
        site.Scalar("HRDB", "UPDATE TravelExpenseTrans SET ApproveAmt = 300, DisApproveAmt = 100, ConvRate = 2 WHERE VouchNo = 9002");
        try
        {
            var b = As("employee", 1004).Get("Expense/ExpenseEmpList.aspx?rp=" + Enc("Approved"));
            b.Post(eventTarget: N + "ListView1$ctl01$lnkViewDetail");
            Assert.Equal("Voucher No. : 9002", b.Text(P + "lblVouchNoD"));
            // 600.00 comes from the approved 300, not the claim, which shows conversion follows
            // the approved amount.
            Assert.Equal("600.00", b.Text(P + "ListView2_ctl01_ctl00_lblConvApproveAmt_0"));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE WebUserSetup SET ShowCurrConvTE = 'N'");
            // These are the sample values from before the test, so later tests see voucher 9002
            // unchanged.
            site.Scalar("HRDB", "UPDATE TravelExpenseTrans SET ApproveAmt = 400, DisApproveAmt = 0, ConvRate = 1 WHERE VouchNo = 9002");
        }
    }

    [Fact]
    public void ReimbursementDetailsShowHeadsOfThePeriodThenUsesAndVouchers()
    {
        var b = As("employee", 1001).Get("SelfService/ReimDetails.aspx");
        // Refresh fills GridView1. Selecting row index 1 then fills GridView2 with periods and
        // GridView3 with vouchers.
        b.Post(button: N + "btnRefresh");
        Assert.Contains("Medical", b.Text(P + "GridView1"));
        Assert.Contains("Available For Claim", b.Html);
        b.Post(eventTarget: N + "GridView1", eventArgument: "Select$1");
        Assert.Contains("Medical", b.Text(P + "GridView1"));
        Assert.Contains("June , 2024", b.Text(P + "GridView2"));
        Assert.Contains("Pharmacy bills", b.Text(P + "GridView3"));
    }

    // Expense/ExpenseApproveList.aspx: Meera Iyer (1005) decides Suresh Rao's vouchers (73_expense.sql).
    Browser Approvals() => As("manager", 1005).Get("Expense/ExpenseApproveList.aspx?rp=" + Enc("Recent Applications"));

    /// <summary>
    /// Finds the hidden voucher number input and strips "$hdnVouchNo" from its name, leaving the
    /// ListView item's name prefix for "$lnk" and "$chkItem". First throws if the voucher is not
    /// listed.
    /// </summary>
    static string Item(Browser b, string vouchNo) => b.Document.QuerySelectorAll("[name$=hdnVouchNo]").First(h => h.GetAttribute("value") == vouchNo).GetAttribute("name").Replace("$hdnVouchNo", "");

    Browser Open(string vouchNo) { var b = Approvals(); return b.Post(eventTarget: Item(b, vouchNo) + "$lnk"); }

    /// <summary>
    /// Name of the i-th approve-amount box, zero-based in page order.
    /// </summary>
    static string Line(Browser b, int i) => b.Document.QuerySelectorAll("[name$=txtApproveAmt]")[i].GetAttribute("name");

    /// <summary>
    /// Status and remark are set after the extra fields and overwrite any entry with the same key.
    /// ToDictionary throws if fields repeats a name.
    /// </summary>
    Browser Save(Browser b, string status, string remark, params (string, string)[] fields)
    {
        var f = fields.ToDictionary(x => x.Item1, x => x.Item2);
        f[N + "drpAppStatus"] = status;
        f[N + "txtRemark"] = remark;
        return b.Post(f, button: N + "btnSave");
    }

    /// <summary>
    /// Convert.ToString turns a null scalar into "", so a missing value compares as an empty
    /// string.
    /// </summary>
    string Db(string sql) => Convert.ToString(site.Scalar("HRDB", sql));

    [Fact]
    public void ApproverApprovesAVoucherWithAdjustedAmounts()
    {
        var b = Open("6903");
        Assert.Equal(("Voucher No. : 6903", "Mumbai", "Domestic"), (b.Text(P + "lblVouchNoD"), b.Text(P + "lblCity"), b.Text(P + "lblTravelType")));
        Assert.Contains("Hotel night", b.Html);
        // Only the second line (index 1) is cut to 2500; the other lines keep their claimed
        // amounts.
        Save(b, "A", "Hotel capped", (Line(b, 1), "2500"));
        Assert.Equal("", b.Text(P + "lblErrMsg"));
        // The saved voucher no longer appears on the page.
        Assert.DoesNotContain("Client workshop", b.Html);
        // Approve and disallow amounts per line in SerialNo order. The master totals below add up
        // to 800 + 2500 = 3300 approved and 500 disallowed.
        Assert.Equal("800 0 2500 500", Db("SELECT group_concat(ApproveAmt || ' ' || DisApproveAmt, ' ') FROM (SELECT ApproveAmt, DisApproveAmt FROM TravelExpenseTrans WHERE VouchNo = 6903 ORDER BY SerialNo)"));
        Assert.Equal("3300 500 Hotel capped", Db("SELECT TotApproveAmt || ' ' || TotDissallowAmt || ' ' || ApproverRemark FROM TravelExpenseMast WHERE VouchNo = 6903"));
        // Action_ID 2 is recorded together with 1005 as the approver who acted.
        Assert.Equal("2 1005", Db("SELECT Action_ID || ' ' || Apr_Emp_Code_Actual FROM WorkFlow_Log WHERE WorkModule_ID = 6 AND App_ID = 6903"));
    }

    [Fact]
    public void ApproverRejectsSelectedVouchersOnlyWithARemark()
    {
        var b = Approvals();
        Assert.Equal("* Approver remark can not be blank in case of Reject.", Save(b, "R", "", (Item(b, "6904") + "$chkItem", "on")).Text(P + "lblErrMsg"));
        // The list is reloaded before the second attempt so the rejection posts from a fresh page.
        b = Approvals();
        Save(b, "R", "Not a travel expense", (Item(b, "6904") + "$chkItem", "on"));
        // Rejecting moves the whole claim to disallowed (0 approved, 300 disallowed) and sets
        // Action_ID 3.
        Assert.Equal("0 300 3", Db("SELECT t.ApproveAmt || ' ' || t.DisApproveAmt || ' ' || w.Action_ID FROM TravelExpenseTrans t INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = 6 AND w.App_ID = t.VouchNo WHERE t.VouchNo = 6904"));
        Assert.Contains("Not a travel expense", As("manager", 1005).Get("Expense/ExpenseApproveList.aspx?rp=" + Enc("Rejected Applications")).Html);
    }

    [Fact]
    public void ApproverRejectsASampleVoucher()
    {
        // Manager 1002 handles the sample voucher 1, which is separate from the 73_expense.sql
        // vouchers.
        var b = As("manager", 1002).Get("Expense/ExpenseApproveList.aspx?rp=" + Enc("Recent Applications"));
        try
        {
            Save(b, "R", "Duplicate claim", (Item(b, "1") + "$chkItem", "on"));
            Assert.Equal("", b.Text(P + "lblErrMsg"));
            Assert.Equal("0 2500 3", Db("SELECT m.TotApproveAmt || ' ' || m.TotDissallowAmt || ' ' || w.Action_ID FROM TravelExpenseMast m INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = 6 AND w.App_ID = m.VouchNo WHERE m.VouchNo = 1"));
        }
        // The approver's home counts (HodReqHomeTests) read the sample voucher in process.
        finally { site.Scalar("HRDB", "UPDATE WorkFlow_Log SET Action_ID = 0 WHERE WorkModule_ID = 6 AND App_ID = 1"); }
    }

    [Fact]
    public void ApprovedAmountsMustNotExceedTheClaimOrAllBeZero()
    {
        var b = Open("9001");
        Assert.Equal("* For Expense Taxi Approved amount can not be greater than claimed amount.", Save(b, "A", "", (Line(b, 0), "1500")).Text(P + "lblErrMsg"));
        Assert.Equal("Approve Amount can not be Zero", Save(b, "A", "", (Line(b, 0), "0"), (Line(b, 1), "0")).Text(P + "lblErrMsg"));
        // Neither failed save touched the workflow, so Action_ID stays 0.
        Assert.Equal("0", Db("SELECT Action_ID FROM WorkFlow_Log WHERE WorkModule_ID = 6 AND App_ID = 9001"));
    }

    // Expense/ExpenseEntry.aspx: Suresh Rao (1004) adds unclaimed lines (Domestic, Pune) and submits them as a voucher to Meera Iyer (1005).
    static string Day(int back) => DateTime.Today.AddDays(-back).ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture);

    /// <summary>
    /// Repeats the page's steps in order: open the add form, post travel type and city through the
    /// city postback, post date and head through the head postback, then save amount and remark. It
    /// returns the page after saving, so callers read lblError1 or lblAddedAmt.
    /// </summary>
    Browser AddLine(Browser b, int back, string head, string amount, string remark)
    {
        b.Post(button: N + "btnAddExpense");
        b.Post(new Dictionary<string, string> { [N + "ddlTravelType"] = "1", [N + "ddlCity"] = "1" }, eventTarget: N + "ddlCity");
        b.Post(new Dictionary<string, string> { [N + "txtDate"] = Day(back), [N + "ddExpense"] = head }, eventTarget: N + "ddExpense");
        return b.Post(new Dictionary<string, string> { [N + "txtAmount"] = amount, [N + "txtRemarks"] = remark }, button: N + "btnSave");
    }

    /// <summary>
    /// Goes to the submit view, filters by travel type and city, ticks the line whose row text
    /// contains remark, submits it, and saves with the narration remark + " voucher", which tests
    /// later look up.
    /// </summary>
    Browser Submit(Browser b, string remark)
    {
        b.Post(button: N + "btnDone");
        b.Post(new Dictionary<string, string> { [N + "ddlTravelType1"] = "1", [N + "ddlCity1"] = "1" }, eventTarget: N + "ddlCity1");
        b.Post(button: N + "btnFilter");
        // Last takes the last row containing the remark; it throws if no row matches.
        var chk = b.Document.QuerySelectorAll("tr").Last(r => r.TextContent.Contains(remark)).QuerySelector("input[name$=chkItem]").GetAttribute("name");
        b.Post(new Dictionary<string, string> { [chk] = "on" }, button: N + "btnFinalSubmit");
        return b.Post(new Dictionary<string, string> { [N + "txtNarr"] = remark + " voucher" }, button: N + "btnSaveToDB");
    }

    [Fact]
    public void EmployeeAddsALineAndSubmitsItAsAVoucherToTheApprover()
    {
        // Adds a line dated three days back, with head "3", amount 250 and remark "Client lunch".
        var b = AddLine(As("employee", 1004).Get("Expense/ExpenseEntry.aspx"), 3, "3", "250", "Client lunch");
        Assert.Equal("Added Amount: 250.00", b.Text(P + "lblAddedAmt"));
        Submit(b, "Client lunch");
        Assert.Equal("", b.Text(P + "lblErrorFinal"));
        string vouch = Db("SELECT VouchNo FROM TravelExpenseMast WHERE Narrration = 'Client lunch voucher'");
        // Expects employee 1004, total 250, workflow stage 1, Action_ID 0 and the approver list
        // ",1005,".
        Assert.Equal("1004 250 1 0 ,1005,", Db("SELECT m.Emp_code || ' ' || m.TotAppAmt || ' ' || w.w_Stage || ' ' || w.Action_ID || ' ' || w.AvlbApproverList FROM TravelExpenseMast m "
            + "INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = 6 AND w.App_ID = m.VouchNo WHERE m.VouchNo = " + vouch));
        Assert.Contains("Client lunch voucher", Approvals().Html);
        Assert.Equal("1", Db("SELECT group_concat(CityID) FROM TravelExpenseTrans WHERE VouchNo = " + vouch));
        Assert.Contains("To: meera.iyer@acme.example", site.LastMail());
        Assert.Contains("Suresh Rao (EMP1004) has submitted expense voucher " + vouch, site.LastMail());
        // The new voucher can be opened from the approver's list, which shows the approver sees
        // it.
        var o = Open(vouch);
        Assert.Contains("Client lunch", o.Html);
        Assert.Equal("Pune", o.Text(P + "lblCity"));
    }

    [Fact]
    public void GSTDetailsSaveWithTheTotalThePagesScriptComputes()
    {
        var b = As("employee", 1004).Get("Expense/ExpenseEntry.aspx");
        b.Post(button: N + "btnAddExpense");
        b.Post(new Dictionary<string, string> { [N + "ddlTravelType"] = "1", [N + "ddlCity"] = "1" }, eventTarget: N + "ddlCity");
        b.Post(new Dictionary<string, string> { [N + "txtDate"] = Day(7), [N + "ddExpense"] = "2" }, eventTarget: N + "ddExpense");
        // The total box is read-only: the page's GST boxes call calcGSTVal from the master's script, run here as a browser runs it.
        Assert.Equal("readonly", b.Document.GetElementById(P + "lblTotal").GetAttribute("readonly"));
        Assert.Equal("calcGSTVal();", b.Document.GetElementById(P + "txtIGST").GetAttribute("onchange"));
        // Downloads the master script served by the site and runs calcGSTVal in node, with stub
        // window and document objects.
        string src = b.Document.QuerySelector("script[src*=MasterPg]").GetAttribute("src"), js = site.NewBrowser().Get(src.TrimStart('/')).Html;
        var file = System.IO.Path.GetTempFileName();
        // f stands in for the form fields. querySelector keeps the selector minus its first six
        // and last two characters, so a selector such as [id$='txtIGST'] resolves to f.txtIGST.
        // The expected total is 1000 + 180 + 0 + '' + 0 = 1180.00.
        System.IO.File.WriteAllText(file, "const f = { txtGrossAmt: { value: '1000' }, txtIGST: { value: '180' }, txtSGST: { value: '0.00' }, txtCGST: { value: '' }, txtUGST: { value: '0.00' }, lblTotal: {} };"
            + "global.window = { addEventListener() {} }; global.document = { addEventListener() {}, querySelector: s => f[s.slice(6, -2)] };\n" + js + "\ncalcGSTVal(); process.stdout.write(f.lblTotal.value);");
        // This needs node on the PATH. Reading stdout to the end waits until the script has
        // written its output.
        var node = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("node", file) { RedirectStandardOutput = true });
        string total = node.StandardOutput.ReadToEnd();
        Assert.Equal("1180.00", total);
        b.Post(new Dictionary<string, string> { [N + "txtAmount"] = "1180", [N + "txtRemarks"] = "Hotel with GST", [N + "chkshowGSTCreditdetails"] = "on", [N + "txtVendorName"] = "Sea View",
            [N + "txtGSTNo"] = "27ABCDE1234F1Z5", [N + "txtGrossAmt"] = "1000", [N + "txtIGST"] = "180", [N + "lblTotal"] = total }, button: N + "btnSave");
        Assert.Equal("Added Amount: 1180.00", b.Text(P + "lblAddedAmt"));
        Assert.Equal("Sea View 180 1000", Db("SELECT VendorName || ' ' || IGSTAmt || ' ' || GST_GrossAmt FROM TravelExpenseTrans WHERE Remarks = 'Hotel with GST'"));
    }

    [Fact]
    public void LinesKeepTheHeadLimitsAndAVoucherMayNotOverlapAnother()
    {
        var b = As("employee", 1004).Get("Expense/ExpenseEntry.aspx");
        // A 600 meal is over the daily limit, 100 is accepted, and a second 100 on the same day
        // exceeds the daily instance count.
        Assert.StartsWith("* Meals Expense amount exceeds daily limit", AddLine(b, 2, "3", "600", "Team dinner").Text(P + "lblError1"));
        Assert.Equal("Added Amount: 100.00", AddLine(b, 2, "3", "100", "Snacks").Text(P + "lblAddedAmt"));
        Assert.StartsWith("* Meals Expense instance count exceeds daily limit", AddLine(b, 2, "3", "100", "Tea").Text(P + "lblError1"));
        // A 1500 taxi is accepted, and a second 1500 on the same day exceeds the taxi daily
        // amount.
        Assert.Equal("Added Amount: 1500.00", AddLine(b, 6, "1", "1500", "Morning taxi").Text(P + "lblAddedAmt"));
        Assert.StartsWith("* Taxi Expense amount exceeds daily limit", AddLine(b, 6, "1", "1500", "Evening taxi").Text(P + "lblError1"));
        AddLine(b, 5, "1", "300", "Hotel taxi");
        // The hotel taxi, five days back, is refused at submission for overlapping another
        // voucher's period, so its line keeps VouchNo 0.
        Assert.Equal("You have already applied expense request for same Claim Type for the selected period.", Submit(b, "Hotel taxi").Text(P + "lblErrorFinal"));
        Assert.Equal("0", Db("SELECT VouchNo FROM TravelExpenseTrans WHERE Remarks = 'Hotel taxi'"));
    }
}
