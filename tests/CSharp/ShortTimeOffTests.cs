/*
 * Exercises the short time off entry, the employee's own list and the approver's list, and reads
 * the results back from ShortLeaveReq and from WorkFlow_Log under work module 8. Open starts a
 * session of the given kind, whose string can append set=EmpCode to act as another employee, then
 * loads a ShortTime page. Entry and Approvals open the entry form as 1004 and the approval list as
 * 1005. Apply posts every entry field at once with a fixed remark, which the tests later use to
 * find or count rows. Decide ticks one request by its TransNo and posts a status and a remark.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Site;
using Xunit;

// Short time off: the entry (057, ShortTime/ShortTimeOffEntry.aspx), the employee's list (096) and the approver's (030).
// Suresh Rao's (1004) requests 5701 (a deputation day), 5702 (a present day), 5703 (a locked day) await Meera Iyer (1005); Ravi's 1 and 2 are in process and approved.
[Collection("site")]
public class ShortTimeOffTests
{
    readonly SiteFixture site;
    public ShortTimeOffTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// P is the rendered id prefix and Body is the posted-name prefix of the same placeholder.
    /// </summary>
    const string P = "ctl00_BodyContentPlaceHolder_", Body = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// Uses a two-digit year and the invariant culture, so month names stay English on any machine.
    /// The list test compares these strings with the page text.
    /// </summary>
    static string Day(int days) => DateTime.Today.AddDays(days).ToString("dd-MMM-yy", CultureInfo.InvariantCulture);

    Browser Open(string session, string page)
    {
        var b = site.NewBrowser();
        // The session string is pasted into the query, so "employee&set=EmpCode:1004" adds a
        // second parameter.
        b.Get("TestSession.aspx?as=" + session);
        return b.Get("ShortTime/" + page);
    }

    Browser Entry() => Open("employee&set=EmpCode:1004", "ShortTimeOffEntry.aspx?cl=" + SpineCommon.General.EncodeData("Add") + "&reqfr=" + SpineCommon.General.EncodeData("emp"));

    /// <summary>
    /// The remark is always "Traffic jam". Later queries find or count rows by it, so changing it
    /// here would make them miss.
    /// </summary>
    static Browser Apply(Browser b, string day, string type, string minutes, string from = "", string to = "") =>
        b.Post(new Dictionary<string, string> { { Body + "txtReqDate", day }, { Body + "ddlLeaveRequestType", type }, { Body + "txtMinutes", minutes },
            { Body + "txtFromTime", from }, { Body + "txtToTime", to }, { Body + "txtRemark", "Traffic jam" } }, button: Body + "btnSave");

    Browser Approvals() => Open("manager&set=EmpCode:1005", "ShortTimeOffApproveList.aspx?rp=" + SpineCommon.General.EncodeData("Recent Applications"));

    static Browser Decide(Browser b, int transNo, string decision, string remark)
    {
        // Removes "hdnRequestID" from the hidden field's name, which leaves the row prefix that
        // "chkItem" is appended to. QuerySelector returns null when the request is not listed, and
        // GetAttribute then throws.
        string row = b.Document.QuerySelector("input[name$='$hdnRequestID'][value='" + transNo + "']").GetAttribute("name").Replace("hdnRequestID", "");
        return b.Post(new Dictionary<string, string> { { row + "chkItem", "on" }, { Body + "drpAppStatus", decision }, { Body + "txtRemark", remark } }, button: Body + "btnSave");
    }

    string Value(string sql) => Convert.ToString(site.Scalar("HRDB", sql));

    [Fact]
    public void EmployeeAppliesWithTheDaysShiftShown()
    {
        var b = Entry();
        b.Post(new Dictionary<string, string> { { Body + "txtReqDate", Day(0) } }, eventTarget: Body + "txtReqDate");
        // The shift grid must hold exactly three cells, the shift name and its in and out times,
        // for the chosen day.
        Assert.Equal(new[] { "General", "09:00", "18:00" }, b.Document.QuerySelectorAll("#" + P + "GridView1 td").Select(c => c.TextContent.Trim()).ToArray());
        Apply(b, Day(0), "2", "25");
        Assert.Equal("/EmpReqHome.aspx?cl=" + SpineCommon.General.EncodeData("ShortTime"), b.Url.PathAndQuery);
        // Joins the request to its module 8 log row by TransNo. The result is type 2, 25 minutes,
        // status I, action 0 and approver list ",1005,".
        Assert.Equal("2 25 I 0 ,1005,", Value("SELECT r.LeaveReqType || ' ' || r.Leave_Minutes || ' ' || r.AppStatus || ' ' || w.Action_ID || ' ' || w.AvlbApproverList FROM ShortLeaveReq r "
            + "INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = 8 AND w.App_ID = r.TransNo WHERE r.Emp_code = 1004 AND r.Remark = 'Traffic jam'"));
    }

    [Fact]
    public void EntryNeedsMinutesBreakTimesAnAllowedDayTypeAndAnUnlockedDay()
    {
        var b = Entry();
        // Posts with an empty minutes box.
        Assert.Equal("* Please enter the minutes.", Apply(b, Day(0), "1", "").Text(P + "lblErrMsg"));
        // Type 3 needs from and to times. Here 14:00 to 13:00 runs backwards and is refused.
        Assert.Equal("* Please enter a valid from and to time.", Apply(b, Day(0), "3", "30", "14:00", "13:00").Text(P + "lblErrMsg"));
        // Day(-4) and Day(-3) depend on the seeded day types and admin locks for employee 1004.
        Assert.Equal("* To make request, day type should be marked with any of the following DP, ABS, WOP, PHP, CO +", Apply(b, Day(-4), "1", "30").Text(P + "lblErrMsg"));
        Assert.Equal("* Can not apply Short Time Off as selected date is locked by admin.", Apply(b, Day(-3), "1", "30").Text(P + "lblErrMsg"));
        // None of the refused posts may have written a request row.
        Assert.Equal("0", Value("SELECT COUNT(*) FROM ShortLeaveReq WHERE Emp_code = 1004 AND Leave_Minutes = 30 AND Remark = 'Traffic jam'"));
    }

    [Fact]
    public void EntryOffersTheTypesTheSettingsAllowAndAsksForAMandatoryRemark()
    {
        // Value is reused to run the UPDATE and its result is ignored. The finally block sets both
        // columns back.
        Value("UPDATE WebUserSetup SET AllowForEarlyGoing = 'N', ShortTimeRemarkMandatory = 'Y'");
        try
        {
            var b = Entry();
            string Hidden(string id) => b.Document.GetElementById(P + id).GetAttribute("value");
            // The tuple checks the header and all four hidden flags in one assertion, with early
            // going 'N' after the update.
            Assert.Equal(("Short Time Off", "Y", "N", "Y", "Y"), (b.Text(P + "lblTopHeader"), Hidden("hdnAllowForLateComing"), Hidden("hdnAllowForEarlyGoing"), Hidden("hdnAllowBreakBtwnWrkHrs"), Hidden("hdnIsRemarkMendatory")));
            // With early going switched off, only types 1 and 3 are offered, so type 2 is the one
            // tied to early going.
            Assert.Equal(new[] { "1", "3" }, b.Document.QuerySelectorAll("#" + P + "ddlLeaveRequestType option").Select(o => o.GetAttribute("value")).ToArray());
            // A single space as the remark counts as blank once remarks are mandatory.
            b.Post(new Dictionary<string, string> { { Body + "txtReqDate", Day(0) }, { Body + "ddlLeaveRequestType", "1" }, { Body + "txtMinutes", "20" }, { Body + "txtRemark", " " } }, button: Body + "btnSave");
            Assert.Equal("* Remark can not be blank.", b.Text(P + "lblErrMsg"));
        }
        finally
        {
            Value("UPDATE WebUserSetup SET AllowForEarlyGoing = 'Y', ShortTimeRemarkMandatory = 'N'");
        }
    }

    [Fact]
    public void EmployeeListsOwnRequestsOfAStatus()
    {
        var b = Open("employee", "EmpShortTimeOffList.aspx?rp=" + SpineCommon.General.EncodeData("In Process"));
        Assert.Equal("Recent Applications", b.Text(P + "lblHeader"));
        // Takes the first box's child elements, trims their text and drops the empty ones, so the
        // array follows the page's layout order.
        var item = b.Document.QuerySelector("[id*=divBox]").Children.Select(c => c.TextContent.Trim()).Where(t => t != "").ToArray();
        Assert.Equal(new[] { "1", "Request Date:" + Day(0), "AppDate: " + Day(0), "Request Type: Late Coming", "Minutes: 30", "Status: In Process" }, item);
        Assert.Contains("Status: Approved", Open("employee", "EmpShortTimeOffList.aspx?rp=" + SpineCommon.General.EncodeData("Approved")).Html);
        // A status with no requests shows the message label instead of boxes.
        Assert.Equal("Details not found.", Open("employee", "EmpShortTimeOffList.aspx?rp=" + SpineCommon.General.EncodeData("Lapsed")).Text(P + "lblMsg"));
    }

    [Fact]
    public void ApproverApprovesTheSelectedRequest()
    {
        // Approving 5701 redirects to the approver's home for ShortTime.
        var b = Decide(Approvals(), 5701, "A", "Ok");
        Assert.Equal("/HodReqHome.aspx?cl=" + SpineCommon.General.EncodeData("ShortTime"), b.Url.PathAndQuery);
        // The request records status A and approver 1005.
        Assert.Equal("A 1005", Value("SELECT AppStatus || ' ' || Appr_Emp_Code FROM ShortLeaveReq WHERE TransNo = 5701"));
        // The log row records action 2, approver 1005 and the remark.
        Assert.Equal("2 1005 Ok", Value("SELECT Action_ID || ' ' || Apr_Emp_Code_Actual || ' ' || Feedback_Apr FROM WorkFlow_Log WHERE WorkModule_ID = 8 AND App_ID = 5701"));
    }

    [Fact]
    public void ApprovalNeedsARemarkToRejectAnAllowedDayTypeAndAnUnlockedDay()
    {
        var b = Approvals();
        // A rejection without a remark is refused.
        Assert.Equal("Remark can not be blank while rejecting a application.", Decide(b, 5702, "R", "").Text(P + "lblErrMsg"));
        Assert.Equal("* To make request, day type should be marked with any of the following DP, ABS, WOP, PHP, CO +", Decide(b, 5702, "A", "Ok").Text(P + "lblErrMsg"));
        Assert.Equal("* Can not Approve Short Time Off as selected date is locked by admin.", Decide(b, 5703, "A", "Ok").Text(P + "lblErrMsg"));
        Assert.Equal("I I", Value("SELECT GROUP_CONCAT(AppStatus, ' ') FROM ShortLeaveReq WHERE TransNo IN (5702, 5703)"));
        // A list left open in another tab: its save fails and says so.
        b = Approvals();
        // A second list rejects 5703 first, so the list b loaded earlier posts for a request that
        // no longer awaits approval.
        Decide(Approvals(), 5703, "R", "Locked day");
        Assert.Equal("The request awaits no approval.", Decide(b, 5703, "R", "Locked day").Text(P + "lblErrMsg"));
    }
}
