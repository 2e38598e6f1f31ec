/*
 * Drives the shift change entry, list and approval pages as employees 1090 and 1005, then checks
 * the rows written to HRDB. As forces the session's EmpCode before loading a page. Apply opens the
 * entry form, and Save posts the date first so its postback fills the current shift, then posts
 * the new shift and remark. Tick turns a request number into its list row's check box name for the
 * delete and approve posts. Tests that change shared rules or the roster undo their changes in
 * finally blocks.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Site;
using Xunit;

// Shift change: Kiran Shah (1090) applies and lists his requests (90_shift.sql), Meera Iyer (1005) approves them.
[Collection("site")]
public class ShiftChangeTests
{
    readonly SiteFixture site;
    public ShiftChangeTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// P prefixes rendered element ids and F prefixes posted field names of the same content
    /// placeholder. ASP.NET joins the control path with '_' for ids and with '$' for names.
    /// </summary>
    const string P = "ctl00_BodyContentPlaceHolder_", F = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// Base64 of the UTF-8 bytes with the '=' padding dropped, '+' turned into '-' and '/' into
    /// '_', so the value can sit in a query string without escaping.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');
    /// <summary>
    /// Counts days from today and formats them as dd-MMM-yyyy. With no culture passed, the month
    /// name follows the current culture.
    /// </summary>
    static string Day(int days) => DateTime.Today.AddDays(days).ToString("dd-MMM-yyyy");

    Browser As(string who, int emp, string path)
    {
        var b = site.NewBrowser();
        // The set parameter overrides the session's EmpCode, so the employee and manager logins
        // act as the given code.
        b.Get("TestSession.aspx?as=" + who + "&set=EmpCode:" + emp);
        return b.Get(path);
    }

    Browser Apply() => As("employee", 1090, "Atten/ShiftChangeRequest.aspx?cl=" + Enc("shiftchange") + "&reqfr=" + Enc("emp"));

    // Enters the date (its postback preselects the rostered shift), then saves the new shift with the remark.
    static Browser Save(Browser b, string date, string newShift, string remark)
    {
        b.Post(new Dictionary<string, string> { [F + "txtEffectiveDt"] = date }, eventTarget: F + "txtEffectiveDt");
        return b.Post(new Dictionary<string, string> { [F + "drpNewShift"] = newShift, [F + "txtEmpRemark"] = remark }, F + "btnSave");
    }

    object Db(string sql) => site.Scalar("HRDB", sql);

    // The field name of the list row's check box that holds the request.
    static string Tick(Browser b, string transNo) => b.Document.QuerySelector($"input[name$='$hdnTransNo'][value='{transNo}']").GetAttribute("name").Replace("$hdnTransNo", "$chkItem");

    [Fact]
    public void EmployeeAppliesForAShiftChange()
    {
        var b = Save(Apply(), Day(20), "2", "Night project");
        Assert.EndsWith("/EmpReqHome.aspx?cl=" + Enc("shiftchange"), b.Url.ToString());
        // MAX(TransNo) with this remark picks the row just saved, even if an earlier run left one
        // with the same remark.
        var trans = Convert.ToInt32(Db("SELECT MAX(TransNo) FROM ShiftChangeReq WHERE Emp_code = 1090 AND Remark = 'Night project'"));
        // Expects current shift 1, new shift 2 and status I, which is the in-process status used
        // across these tests.
        Assert.Equal("1-2-I", Db($"SELECT ShiftId_curr || '-' || ShiftId_new || '-' || AppStatus FROM ShiftChangeReq WHERE TransNo = {trans}"));
        // Action_ID 0 is the log row written on submission. The approver list is wrapped in
        // commas, so ",1005," means approver 1005 alone.
        Assert.Equal(",1005,", Db($"SELECT AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 10 AND App_ID = {trans} AND Action_ID = 0"));
    }

    [Fact]
    public void ApplyShowsTheRosteredShiftAndRefusesWhatItMayNot()
    {
        // Before the effective date of request 9091, which the approval test turns into his roster.
        var b = Apply();
        // Replays the date box's auto postback without saving, so only the preselected shift and
        // its times are read.
        b.Post(new Dictionary<string, string> { [F + "txtEffectiveDt"] = Day(3) }, eventTarget: F + "txtEffectiveDt");
        Assert.Equal("1", b.Document.QuerySelector($"#{P}drpExistingShift option[selected]").GetAttribute("value"));
        Assert.Contains("In : 09:00 AM - Out : 06:00 PM", b.Text(P + "lblExistingShiftTime"));
        // Each refusal starts from a fresh form through Apply, so a message left by the previous
        // post cannot carry over. Day(14) and Day(16) depend on the seeded locked and
        // already-requested dates.
        Assert.Equal("* Existing shift and New shift can not be same.", Save(Apply(), Day(3), "1", "x").Text(P + "lblErrMsg"));
        Assert.Equal("* Remark can not be blank.", Save(Apply(), Day(3), "2", "").Text(P + "lblErrMsg"));
        Assert.Equal("* Only future date's entries are allowed.", Save(Apply(), Day(-1), "2", "x").Text(P + "lblErrMsg"));
        Assert.Equal("* Can not make shift change request as selected date is locked by admin.", Save(Apply(), Day(14), "2", "x").Text(P + "lblErrMsg"));
        Assert.Equal("* You have already made a request for selected date.", Save(Apply(), Day(16), "2", "x").Text(P + "lblErrMsg"));
        // Shift change checks its own rule (module 10), not OT's (9).
        Db("DELETE FROM WorkFlow_Rule WHERE WorkModule_ID = 10");
        // The finally block puts back stage 1, level 1 for module 10, so later saves find a
        // workflow again.
        try { Assert.Equal("Workflow is not properly defined, Contact your administrator.", Save(Apply(), Day(21), "2", "x").Text(P + "lblErrMsg")); }
        finally { Db("INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (10, 1, 1)"); }
    }

    [Fact]
    public void EmployeeListsRequestsByStatusAndDeletesOne()
    {
        var b = As("employee", 1090, "Atten/ShiftChangeRequestList.aspx?rp=" + Enc("Approved"));
        Assert.Equal("Approved Applications", b.Text(P + "lblHeader"));
        // Bold tags and doubled spaces are removed, so the label text compares regardless of the
        // markup around it.
        Assert.Contains("Existing Shift : General In : 09:00 AM Out : 06:00 PM", b.Html.Replace("<b>", "").Replace("</b>", "").Replace("  ", " "));
        Assert.Contains("Shutdown work", b.Html);
        b = As("employee", 1090, "Atten/ShiftChangeRequestList.aspx?rp=" + Enc("In Process"));
        // The request on the day the admin locked cannot be ticked.
        Assert.True(b.Document.QuerySelector($"input[name='{Tick(b, "9093")}']").HasAttribute("disabled"));
        // Only the ticked box is posted with "on", and only that request is deleted.
        b.Post(new Dictionary<string, string> { [Tick(b, "9092")] = "on" }, F + "btnDelete");
        Assert.Equal(0L, Db("SELECT COUNT(*) FROM ShiftChangeReq WHERE TransNo = 9092"));
        // The deleted request's remark must be gone from the refreshed list.
        Assert.DoesNotContain("Stock count", b.Html);
    }

    [Fact]
    public void ApproverApprovesARequestAndTheShiftChanges()
    {
        var b = As("manager", 1005, "Atten/ShiftChangeApproveList.aspx?rp=" + Enc("In Process"));
        Assert.Equal("Recent Applications", b.Text(P + "lblHeader"));
        // Ticks 9091 alone and posts status A with remark "Ok".
        b.Post(new Dictionary<string, string> { [Tick(b, "9091")] = "on", [F + "drpAppStatus"] = "A", [F + "txtRemark"] = "Ok" }, F + "btnSave");
        Assert.EndsWith("/HodReqHome.aspx?cl=" + Enc("ApproveShift"), b.Url.ToString());
        // Action_ID 2 marks the approval, and Feedback_Apr keeps the approver's remark.
        Assert.Equal("2-Ok", Db("SELECT Action_ID || '-' || Feedback_Apr FROM WorkFlow_Log WHERE WorkModule_ID = 10 AND App_ID = 9091"));
        // Approval must add exactly one EmpShift row that puts 1090 on shift 2.
        Assert.Equal(1L, Db("SELECT COUNT(*) FROM EmpShift WHERE emp_code = 1090 AND ShiftId = 2"));
    }

    [Fact]
    public void ApproverCannotApproveOnALockedDay()
    {
        var b = As("manager", 1005, "Atten/ShiftChangeApproveList.aspx?rp=" + Enc("In Process"));
        b.Post(new Dictionary<string, string> { [Tick(b, "9093")] = "on", [F + "drpAppStatus"] = "A" }, F + "btnSave");
        Assert.StartsWith("* Can not approve shift change request for Kiran Shah-EMP1090 on ", b.Text(P + "lblErrMsg"));
        // Action_ID stays 0, so the locked request is left unapproved.
        Assert.Equal(0L, Db("SELECT Action_ID FROM WorkFlow_Log WHERE WorkModule_ID = 10 AND App_ID = 9093"));
        // Ticked with a newer request listed above it, which is approved, the locked day is still reported.
        Save(Apply(), Day(30), "2", "Line trial");
        // Save has just added a row, so the highest TransNo in the table is the new request.
        var trans = Db("SELECT MAX(TransNo) FROM ShiftChangeReq").ToString();
        // The finally block deletes 1090's newest EmpShift row only when the new request's log
        // shows Action_ID 2, which means its approval added that row.
        try
        {
            b = As("manager", 1005, "Atten/ShiftChangeApproveList.aspx?rp=" + Enc("In Process"));
            b.Post(new Dictionary<string, string> { [Tick(b, trans)] = "on", [Tick(b, "9093")] = "on", [F + "drpAppStatus"] = "A" }, F + "btnSave");
            Assert.StartsWith("* Can not approve shift change request for Kiran Shah-EMP1090 on ", b.Text(P + "lblErrMsg"));
            // The new request still gets Action_ID 2, so the error reported for 9093 does not undo
            // an approval made in the same post.
            Assert.Equal(2L, Db($"SELECT Action_ID FROM WorkFlow_Log WHERE WorkModule_ID = 10 AND App_ID = {trans}"));
        }
        finally
        {
            // Only 9091's approval changes the roster in these tests.
            Db($"DELETE FROM EmpShift WHERE rowid = (SELECT MAX(rowid) FROM EmpShift WHERE emp_code = 1090) AND EXISTS (SELECT 1 FROM WorkFlow_Log WHERE WorkModule_ID = 10 AND App_ID = {trans} AND Action_ID = 2)");
        }
    }
}
