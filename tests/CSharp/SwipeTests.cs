/*
 * Drives the swipe-request pages end to end through a scripted browser, then checks both the
 * rendered text and the rows left in the HRDB database. Each test opens its own Browser through
 * Session, which logs in via TestSession.aspx with a role plus any overrides appended to the
 * query, so every later get and post runs as that user. Apply and Save build the employee's form
 * posts. Approvals, Item, In and Decide find a request's list row by its hidden transaction number
 * and post the approver's decision. Tests that change shared rows put them back in a finally
 * block, because later tests read the same data.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Site;
using Xunit;

// Swipe requests: the employee applies (Atten/AddSwipeRequest.aspx) and lists his own (Atten/SwipeRequestList.aspx), the approver acts (Atten/SwipeApproveList.aspx).
// Suresh Rao (1004) applies; Meera Iyer (1005) approves (97_swipe.sql).
[Collection("site")]
public class SwipeTests
{
    readonly SiteFixture site;
    /// <summary>
    /// The fixture arrives through the constructor, so every test in the class works against the
    /// same running site and database.
    /// </summary>
    public SwipeTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// ASP.NET renders a content control's client id with underscores (P) and its form field name
    /// with dollar signs (N), so P is used to find elements and N to post values.
    /// </summary>
    const string P = "ctl00_BodyContentPlaceHolder_", N = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// Base64 of the UTF-8 bytes with padding dropped and '+' and '/' swapped for '-' and '_', the
    /// URL-safe alphabet; for example the five bytes of "swipe" give eight characters, and the one
    /// trailing '=' is trimmed off.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

    /// <summary>
    /// Gives today's date moved by offset days, as a two-digit day, an English month abbreviation
    /// and a two-digit year; the invariant culture keeps the month name the same whatever culture
    /// the test host runs under.
    /// </summary>
    static string Day(int offset) => DateTime.Today.AddDays(offset).ToString("dd-MMM-yy", CultureInfo.InvariantCulture);

    /// <summary>
    /// Because who is appended to the query as it stands, callers can add extra parameters such as
    /// "&amp;set=EmpCode:1004" to act as a given employee.
    /// </summary>
    Browser Session(string who)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b;
    }

    // The apply page as the swipe home links it, a category chosen (its modes come with it).
    Browser Apply(string type = "0")
    {
        // Employee code 1004 is the applicant whose rows the database assertions below look up.
        var b = Session("employee&set=EmpCode:1004");
        b.Get("EmpReqHome.aspx?cl=" + Enc("swipe"));
        // The href is rooted at the site, and trimming the leading slash turns it into a relative
        // path that Get resolves against the site base.
        b.Get(b.Document.GetElementById(P + "navApply").GetAttribute("href").TrimStart('/'));
        // Setting eventTarget makes this an autopostback of the category list, so the server
        // re-renders the form for category "1"; type picks the swipe type, "0" by default and "1"
        // for regularizing.
        return b.Post(new Dictionary<string, string> { [N + "drpSwipeType"] = type, [N + "drpSwipeCategory"] = "1" }, eventTarget: N + "drpSwipeCategory");
    }

    /// <summary>
    /// Posts one request for the given date, mode and category with a fixed reason, then returns
    /// the error label's text; the tests use that text for refusals, and the reason lets the
    /// database queries find the saved row.
    /// </summary>
    string Save(Browser b, string date, string mode = "I", string category = "1") =>
        b.Post(new Dictionary<string, string> { [N + "txtFromDate"] = date, [N + "dpInout"] = mode, [N + "drpSwipeCategory"] = category, [N + "txtReason"] = "Card left at home" },
            button: N + "btnSave").Text(P + "lblErrMsg");

    [Fact]
    public void EmployeeAppliesForAMissedPunch()
    {
        var b = Apply();
        // The shift and its in/out times are filled in as soon as the category postback returns.
        Assert.Equal(("General", "09:00 AM", "06:00 PM"), (b.Text(P + "lShiftCodeDisp"), b.Text(P + "lInTimeDisp"), b.Text(P + "lOutTimeDisp")));
        Assert.Equal(new[] { "I", "O", "B" }, b.Document.QuerySelectorAll("#" + P + "dpInout option").Select(o => o.GetAttribute("value")));
        // Day(-1) is yesterday, a date none of the refusal rules in the other tests apply to.
        Save(b, Day(-1));
        // After a successful save the page redirects to the swipe home, so the browser's URL shows
        // the save went through.
        Assert.Equal("/EmpReqHome.aspx?cl=" + Enc("swipe"), b.Url.PathAndQuery);
        // The remark is the only way to find the new row, since the transaction number is assigned
        // by the server.
        var trans = site.Scalar("HRDB", "SELECT TransNo FROM SwipeReq WHERE Emp_code = 1004 AND Remark = 'Card left at home'");
        // The time on the request's day.
        Assert.Equal("0 1 I I P 09:00 1", site.Scalar("HRDB", "SELECT ReqType || ' ' || SwipeReqCatId || ' ' || InOutMode || ' ' || AppStatus || ' ' || UserAttenType || ' ' || strftime('%H:%M', InTime) "
            + "|| ' ' || (date(InTime) = date(FromDate)) FROM SwipeReq WHERE TransNo = $t", ("$t", trans)));
        // Action 0 with the approver list ",1005," shows the workflow entry was opened for the
        // approver; the list is wrapped in commas on both sides.
        Assert.Equal("0 ,1005,", site.Scalar("HRDB", "SELECT Action_ID || ' ' || AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 5 AND App_ID = $t", ("$t", trans)));
    }

    // The apply page as first shown, no category chosen yet, offers the in/out modes the settings allow.
    [Fact]
    public void ApplyPageOffersTheModesBeforeACategoryIsChosen()
    {
        var b = Session("employee&set=EmpCode:1004");
        b.Get("EmpReqHome.aspx?cl=" + Enc("swipe"));
        b.Get(b.Document.GetElementById(P + "navApply").GetAttribute("href").TrimStart('/'));
        // Without the category postback the mode list must already hold all three values.
        Assert.Equal(new[] { "I", "O", "B" }, b.Document.QuerySelectorAll("#" + P + "dpInout option").Select(o => o.GetAttribute("value")));
    }

    // The page's Save runs ValidateForm (MasterPg.js, which the served page loads): a browser posts no request without a reason.
    [Fact]
    public void SaveNeedsAReason()
    {
        var b = Apply();
        // The check runs the script on disk only after proving that the served page loads that
        // same script.
        Assert.Contains("<script src=\"/navbar_files/MasterPg.js\"", b.Html);
        Assert.Equal("return ValidateForm();", b.Document.GetElementById(P + "btnSave").GetAttribute("onclick"));
        string Validate(string reason)
        {
            string script = "const f = { txtReason: { value: process.argv[1] } }; global.window = { addEventListener() {} }; global.alert = m => process.stdout.write(m + ' ');"
                + "global.document = { addEventListener() {}, querySelector: s => f[/\\$=\"(\\w+)\"/.exec(s)[1]] || null }; eval(require('fs').readFileSync('Web/site/navbar_files/MasterPg.js', 'utf8'));"
                + "process.stdout.write(String(ValidateForm()));";
            // With node -e, process.argv[1] is the first argument after the script, so the reason
            // reaches txtReason. The working directory is the repository root so that the relative
            // path to MasterPg.js resolves.
            var node = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("node", new[] { "-e", script, reason }) { WorkingDirectory = SiteFixture.Root, RedirectStandardOutput = true });
            // ReadToEnd returns once Node closes its output, so the test waits for the script to
            // finish.
            return node.StandardOutput.ReadToEnd();
        }
        // A reason of a single space counts as empty: the alert text is printed, then false, which
        // stops the post.
        Assert.Equal("Please enter reason. false", Validate(" "));
        Assert.Equal("true", Validate("Card left at home"));
    }

    [Fact]
    public void ApplyingRefusesLockedOldAndRepeatedDaysAndRegularizingWithoutPunches()
    {
        var b = Apply();
        // Each offset hits one server rule on the seeded data: -3 is a locked day, -40 is past the
        // allowed age, -7 already has a request, and -4 passes the date checks.
        Assert.Equal("* Can not make swipe request as selected date is locked by admin.", Save(b, Day(-3)));
        Assert.Equal("* Request date is too old.", Save(b, Day(-40)));
        Assert.Equal("* Entry for this date already exists.", Save(b, Day(-7)));
        Assert.Equal("* Please select category.", Save(b, Day(-4), category: ""));
        // A fresh Apply("1") changes the swipe type to regularizing, which is refused on day -4
        // because that day has no punches to regularize.
        Assert.Equal("* Swipe request is not allowed, as In and Out details are not available.", Save(Apply("1"), Day(-4)));
    }

    [Fact]
    public void EmployeeListsOwnRequestsOfAStatus()
    {
        // rp carries the encoded status, and the list's header and rows follow it.
        var b = Session("employee&set=EmpCode:1004").Get("Atten/SwipeRequestList.aspx?rp=" + Enc("In Process"));
        Assert.Equal("Recent Applications", b.Text(P + "lblHeader"));
        // Item finds the hidden field whose value is the transaction number and strips its suffix,
        // leaving the name prefix of that row's controls.
        string item = Item(b, "9702");
        string Of(string id) => In(b, item, id);
        Assert.Equal(("O", Day(-5), "In 09:00 AM", "Out 06:00 PM", "View Document"), (Of("lblReqType"), Of("lblFromDate"), Of("lblInTime"), Of("lblOutTime"), Of("lnkDoc")));
        // The link's href is HTML-decoded and resolved against the page URL before the file is
        // fetched.
        var doc = new Uri(b.Url, System.Net.WebUtility.HtmlDecode(b.Document.QuerySelector("[id^=" + item.Replace('$', '_') + "_lnkDoc]").GetAttribute("href")));
        // The HttpClient shares the browser's cookie container, so the download runs in the same
        // logged-in session, and the bytes must match the stored file exactly.
        Assert.Equal(System.IO.File.ReadAllBytes(System.IO.Path.Combine(SiteFixture.Root, "Web/site/UserData/SwipeDoc/visit.pdf")),
            new System.Net.Http.HttpClient(new System.Net.Http.HttpClientHandler { CookieContainer = b.Cookies }).GetAsync(doc).Result.Content.ReadAsByteArrayAsync().Result);
        // A plain employee session acts as the default employee, whose rejected list has its first
        // row at ListView1$ctl01.
        b = Session("employee").Get("Atten/SwipeRequestList.aspx?rp=" + Enc("Rejected"));
        Assert.Equal(("Rejected Applications", "S", "Out 06:00 PM"), (b.Text(P + "lblHeader"), In(b, N + "ListView1$ctl01", "lblReqType"), In(b, N + "ListView1$ctl01", "lblOutTime")));
        // A status with no rows shows a message in lblMsg instead of a list.
        Assert.Equal("Details not found.", Session("employee").Get("Atten/SwipeRequestList.aspx?rp=" + Enc("Lapsed")).Text(P + "lblMsg"));
    }

    /// <summary>
    /// Opens the approver's pending list as employee 1005, the approver named in the workflow rows
    /// checked above.
    /// </summary>
    Browser Approvals() => Session("manager&set=EmpCode:1005").Get("Atten/SwipeApproveList.aspx?rp=" + Enc("Recent Applications"));

    // The list item of a request (the name prefix of its controls), and the text of one of its controls.
    static string Item(Browser b, string transNo) => b.Document.QuerySelectorAll("[name$=hdnTransNo]").First(h => h.GetAttribute("value") == transNo).GetAttribute("name").Replace("$hdnTransNo", "");

    /// <summary>
    /// Matches by id prefix, so a control whose id carries a suffix is still found; returns null
    /// when the row has no such control.
    /// </summary>
    static string In(Browser b, string item, string id) => b.Document.QuerySelector("[id^=" + item.Replace('$', '_') + "_" + id + "]")?.TextContent.Trim();

    /// <summary>
    /// Posts a remark and a status with Save; a null transNo ticks no row, which the tests use to
    /// trigger the missing-selection message.
    /// </summary>
    Browser Decide(Browser b, string transNo, string status)
    {
        var fields = new Dictionary<string, string> { [N + "txtRemark"] = "Checked with security", [N + "drpAppStatus"] = status };
        // A ticked checkbox posts "on" under its name, here the row prefix plus "$chkItem".
        if (transNo != null) fields[Item(b, transNo) + "$chkItem"] = "on";
        return b.Post(fields, button: N + "btnSave");
    }

    // The approver looks at the day's punches (Show Swipe), then approves.
    [Fact]
    public void ApproverApprovesTheSelectedRequest()
    {
        var b = Approvals();
        string item = Item(b, "9701");
        Assert.Equal(("Suresh Rao", "Forgot card", "In 09:00 AM"), (In(b, item, "lblEmp_Name"), In(b, item, "lblSwipeReqCategoryName"), In(b, item, "lblInTime")));
        // Posting btnView's event toggles the row to show the day's punches, so its text changes
        // to "Hide Swipe".
        b.Post(eventTarget: item + "$btnView");
        Assert.Equal("Hide Swipe", In(b, item, "btnView"));
        // The punch times are read from the spans in the row's details grid.
        Assert.Contains("09:30 AM", b.Document.QuerySelectorAll("[id^=" + item.Replace('$', '_') + "_gvDetails] span").Select(e => e.TextContent));
        Decide(b, "9701", "A");
        // After acting, the approver is sent back to the approver home for swipes.
        Assert.Equal("/HodReqHome.aspx?cl=" + Enc("swipe"), b.Url.PathAndQuery);
        Assert.Equal("A Checked with security 1005", site.Scalar("HRDB", "SELECT AppStatus || ' ' || Appr_Remark || ' ' || FinalApproverEmpCode FROM SwipeReq WHERE TransNo = 9701"));
        // Action 2 with the acting approver recorded marks the workflow step as approved.
        Assert.Equal("2 1005", site.Scalar("HRDB", "SELECT Action_ID || ' ' || Apr_Emp_Code_Actual FROM WorkFlow_Log WHERE WorkModule_ID = 5 AND App_ID = 9701"));
    }

    [Fact]
    public void ApprovalNeedsASelectionAndDefinedApprovers()
    {
        var b = Approvals();
        // Posting with no row ticked is refused before any status changes.
        Assert.Equal("* Please select a record", Decide(b, null, "R").Text(P + "lblMsg"));
        // Negating the employee code hides the applicant's workflow setup, so the server finds no
        // approvers for request 9702.
        site.Scalar("HRDB", "UPDATE WorkflowEmpinfo SET emp_code = -1004 WHERE emp_code = 1004");
        // The finally block puts the code back even when the assertion fails, so later tests still
        // find the applicant's approvers.
        try
        {
            Assert.Equal("Can not take action for Employee [Suresh Rao - EMP1004] as Approver are not properly defined, Contact your administrator.", Decide(b, "9702", "R").Text(P + "lblErrMsg"));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE WorkflowEmpinfo SET emp_code = 1004 WHERE emp_code = -1004");
        }
        // The refused rejection leaves the request in process ('I').
        Assert.Equal("I", site.Scalar("HRDB", "SELECT AppStatus FROM SwipeReq WHERE TransNo = 9702"));
    }
}
