/*
 * Exercises the overtime request flow end to end: employee 1004 picks a day on the apply page and
 * saves, and approver 1005 acts from a status list. Each step is checked against the OTReq and
 * WorkFlow_Log rows in HRDB. The helpers sign a fresh browser in as a role, with an optional
 * employee-code override, then open pages under Atten/OT, passing encoded query values built with
 * Enc. Day offsets from today select seeded days, and tests that insert rules, rows or files
 * remove them in finally blocks. One test runs the site's MasterPg.js in node to reproduce the
 * total a browser computes before saving.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Site;
using Xunit;

// Overtime: Suresh Rao (1004) applies (Atten/OT/OTApply.aspx), Meera Iyer (1005) approves (Atten/OT/OTApproveList.aspx); his days are in Database/HRDB/93_ot.sql.
[Collection("site")]
public class OvertimeTests
{
    readonly SiteFixture site;
    public OvertimeTests(SiteFixture site) { this.site = site; }
    /// <summary>
    /// P prefixes element ids, which use underscores. F prefixes posted field names and event
    /// targets, which use $.
    /// </summary>
    const string P = "ctl00_BodyContentPlaceHolder_", F = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// Produces base64url without padding from the UTF-8 bytes: '+' becomes '-', '/' becomes '_',
    /// and trailing '=' is dropped. For example, "ot" encodes to "b3Q=" and is returned as "b3Q".
    /// </summary>
    static string Enc(string v) => Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(v)).TrimEnd('=').Replace('+', '-').Replace('/', '_');
    /// <summary>
    /// Returns today plus the offset in ISO form, which the date box accepts on post. Negative
    /// offsets pick past seeded days, so Day(-2) is two days before the run date.
    /// </summary>
    static string Day(int offset) => DateTime.Today.AddDays(offset).ToString("yyyy-MM-dd");

    /// <summary>
    /// Each call starts a new browser, so no cookies or view state carry over. The who argument may
    /// carry extra query parts such as &amp;set=EmpCode:1004, which are appended verbatim.
    /// </summary>
    Browser Open(string who, string page)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get("Atten/OT/" + page);
    }

    // The apply page after choosing the day.
    Browser ApplyFor(int offset)
    {
        var b = Open("employee&set=EmpCode:1004", "OTApply.aspx");
        // Posting the date box as the event target runs its change postback. That postback fills
        // in the day's hours, or an error, before any save.
        return b.Post(new Dictionary<string, string> { [F + "txtForDate"] = Day(offset) }, eventTarget: F + "txtForDate");
    }

    [Fact]
    public void EmployeeAppliesForTheDaysOvertime()
    {
        var b = ApplyFor(-2);
        // Hours are written as hours.minutes, so the In box's 0.30 plus the Out box's 2.00 gives
        // the 2.30 shown as the day's total.
        Assert.Equal(("2.30", "0.30", "2.00"), (b.Text(P + "lblOTHrs"), b.Document.GetElementById(P + "txtInOtHours").GetAttribute("value"), b.Document.GetElementById(P + "txtOutOTHours").GetAttribute("value")));
        b = b.Post(new Dictionary<string, string> { [F + "txtRemark"] = "Stock audit", [F + "drpOTCategory"] = "9302" }, button: F + "btnSave");
        // A successful save redirects to the request home, with cl set to Enc("ot").
        Assert.Equal("/EmpReqHome.aspx?cl=" + Enc("ot"), b.Url.PathAndQuery);
        var id = site.Scalar("HRDB", "SELECT MAX(ReqId) FROM OTReq WHERE Emp_code = 1004");
        // One concatenation checks status I, the claimed 2.3 hours (2.30 on screen), the category,
        // the remark and the shift code. $id is bound to the newest ReqId.
        Assert.Equal("I 2.3 9302 Stock audit GEN", site.Scalar("HRDB", "SELECT AppStatus || ' ' || OTHrsByEMP || ' ' || OTCategoryId || ' ' || Remark || ' ' || ShiftCode FROM OTReq WHERE ReqId = $id", ("$id", id)));
        // These queries use module 9 for overtime. The new request gets a log row with action 0,
        // addressed to approver 1005.
        Assert.Equal("0 1005", site.Scalar("HRDB", "SELECT Action_ID || ' ' || Apr_Emp_Code FROM WorkFlow_Log WHERE WorkModule_ID = 9 AND App_ID = $id", ("$id", id)));
    }

    [Fact]
    public void ApplyRefusesDaysWithoutOvertimeOrAlreadyRequestedOrNeedingShiftApproval()
    {
        // Each offset is a seeded day in a different state: -4 already has a request, -5 has no
        // attendance, and -6 falls in a shift that requires OT approval.
        Assert.Equal("* Request already exists for selected date.", ApplyFor(-4).Text(P + "lblErrMsg"));
        Assert.Equal("* Attendance details not found for selected date.", ApplyFor(-5).Text(P + "lblErrMsg"));
        Assert.Equal("In the defined shift OT approval is required, hence you cannot apply OT", ApplyFor(-6).Text(P + "lblErrMsg"));
        // The part after the point counts minutes, so 0.75 is refused because 75 is greater than
        // 59.
        var b = ApplyFor(-9).Post(new Dictionary<string, string> { [F + "txtInOtHours"] = "0.75" }, button: F + "btnSave");
        Assert.Equal("* In OT Hours Decimal value can not be greater than 59.", b.Text(P + "lblErrMsg"));
    }

    // A page left open while another employee signs in on the same browser acts for the one signed in: it neither applies for nor deletes the document of the first.
    [Fact]
    public void AnApplyPageLeftOpenActsForTheEmployeeSignedIn()
    {
        // Uploads a small PDF through the update button while the employee is signed in. The
        // stored file name comes back in hdnUploadedFile and is resolved under the site's OTDOC
        // folder.
        var b = ApplyFor(-9).Post(button: F + "btnUpdate", file: (F + "FileUpload1", "slip.pdf", System.Text.Encoding.ASCII.GetBytes("%PDF-1.4\n%%EOF\n")));
        string doc = System.IO.Path.Combine(SiteFixture.Out, "site/UserData/OTDOC", b.Document.GetElementById(P + "hdnUploadedFile").GetAttribute("value"));
        // Switches the shared cookie jar to the manager role through a plain HttpClient. The
        // browser still holds the employee's page and view state.
        new System.Net.Http.HttpClient(new System.Net.Http.HttpClientHandler { CookieContainer = b.Cookies }).GetAsync(new Uri(b.Url, "/TestSession.aspx?as=manager")).Wait();
        try
        {
            // Clicking an image button posts its .x/.y coordinates. The file must survive because
            // the session now belongs to another user.
            b = b.Post(new Dictionary<string, string> { [F + "imgDelFile.x"] = "1", [F + "imgDelFile.y"] = "1" });
            Assert.True(System.IO.File.Exists(doc));
            b.Post(new Dictionary<string, string> { [F + "txtRemark"] = "Left open", [F + "drpOTCategory"] = "9302" }, button: F + "btnSave");
            Assert.Equal(0L, site.Scalar("HRDB", "SELECT COUNT(*) FROM OTReq WHERE Remark = 'Left open'"));
        }
        finally
        {
            // Removes the uploaded file and any row the save may have written, whether or not the
            // assertions passed.
            System.IO.File.Delete(doc);
            site.Scalar("HRDB", "DELETE FROM OTReq WHERE Remark = 'Left open'");
        }
    }

    // Anita Sharma (1002) has no OT approvers: the apply page says so (its category list, left without a select command, gives no data).
    [Fact]
    public void ApplyWithoutApproversSaysSo()
    {
        // Uses the manager role's own employee code. The apply link is read from the rendered
        // navApply href rather than built by hand.
        var b = Open("manager", "../../EmpReqHome.aspx?cl=" + Enc("ot"));
        b.Get(b.Document.GetElementById(P + "navApply").GetAttribute("href"));
        Assert.Equal("Approvers are not properly defined for you, Contact your administrator.", b.Text(P + "lblErrMsg"));
    }

    // The approver's list of a status and the field-name prefix of the request's item.
    (Browser, string) Approvals(string status, string reqId)
    {
        // Status and caller are passed through Enc. For example, "Recent" becomes Enc("Recent
        // Applications").
        var b = Open("manager&set=EmpCode:1005", "OTApproveList.aspx?rp=" + Enc(status + " Applications") + "&Callfrm=" + Enc("otapprover"));
        // Every list item carries a hidden ReqId, and its other fields share that naming-container
        // prefix. Stripping hdnReqId from the name therefore gives the prefix for chkItem,
        // txtOTHrsByHOD and the rest. The prefix is null when the id is not listed.
        var hidden = b.Document.QuerySelectorAll("input[name$='$hdnReqId']").FirstOrDefault(e => e.GetAttribute("value") == reqId);
        return (b, hidden?.GetAttribute("name").Replace("hdnReqId", ""));
    }

    [Fact]
    public void ApproverApprovesAdjustedHoursWithARemark()
    {
        var (b, item) = Approvals("Recent", "9301");
        Assert.Contains("Suresh Rao", b.Html);
        var fields = new Dictionary<string, string> { [item + "chkItem"] = "on", [item + "txtOTHrsByHOD"] = "1.30" };
        // 1.30 exceeds the request's actual hours, so the save is refused. The list is then
        // reopened in a new browser so the next attempt starts from fresh page state.
        Assert.StartsWith("Total OT hours can not be more than actual OT hours.", b.Post(fields, button: F + "btnSave").Text(P + "lblErrMsg"));
        (b, item) = Approvals("Recent", "9301");
        // This time the hours are within the actual hours, so the only refusal left is the blank
        // remark.
        fields = new Dictionary<string, string> { [item + "chkItem"] = "on", [item + "txtOutOtHrsByHOD"] = "0.45", [item + "txtOTHrsByHOD"] = "0.45" };
        Assert.Equal("Manager Remark can not be blank.", b.Post(fields, button: F + "btnSave").Text(P + "lblErrMsg"));
        fields[item + "txtManagerRemark"] = "Only the count";
        b.Post(fields, button: F + "btnSave");
        Assert.Equal("A 0.45 Only the count", site.Scalar("HRDB", "SELECT AppStatus || ' ' || AprOTHrs || ' ' || Apr_Rmrk FROM OTReq WHERE ReqId = 9301"));
        // Action 2, with 1005 in Apr_Emp_Code_Actual, records who acted in the single-stage flow.
        Assert.Equal("2 1005", site.Scalar("HRDB", "SELECT Action_ID || ' ' || Apr_Emp_Code_Actual FROM WorkFlow_Log WHERE WorkModule_ID = 9 AND App_ID = 9301"));
        (b, item) = Approvals("Approved", "9302");
        // The approved list shows request 9302's stored remark inside the item's remark box.
        Assert.Equal("Fine", b.Document.QuerySelector("[name='" + item + "txtManagerRemark']").TextContent);
    }

    // The employee's own requests of each status, reached by the OT home's links (93_ot.sql: 9303 in process, 9302 approved, 9304 rejected).
    [Fact]
    public void EmployeeListsHisRequestsByStatusAndDeletesAnInProcessOne()
    {
        var b = Open("employee&set=EmpCode:1004", "../../EmpReqHome.aspx?cl=" + Enc("ot"));
        // All four hrefs are read up front, in the order recent, approved, rejected, lapsed, so
        // later Gets follow the links exactly as rendered.
        var link = new[] { "navRecent", "navApproved", "navRejected", "navLapsed" }.Select(id => b.Document.GetElementById(P + id).GetAttribute("href")).ToArray();
        b.Get(link[1]);
        Assert.Equal(("OT", "Approved Applications", "/EmpReqHome.aspx?cl=" + Enc("ot")), (b.Text(P + "lblTopHeader"), b.Text(P + "lblHeader"), b.Document.GetElementById(P + "btnBack").GetAttribute("href")));
        Assert.Contains("<b>Category : </b> Urgent dispatch<br><b>Remark : </b>Dispatch", b.Html);
        Assert.Equal("2.30", b.Document.QuerySelector("[id$='lblOTHrsByHOD_0']").TextContent);
        Assert.False(b.Has(P + "btnDelete"));
        Assert.True(b.Document.QuerySelector("input[name$='$chkItem']").HasAttribute("disabled"));
        Assert.Contains("Late loading", b.Get(link[2]).Html);
        Assert.Equal("Details not found.", b.Get(link[3]).Text(P + "lblMsg"));
        b.Get(link[0]);
        Assert.Equal("Recent Applications", b.Text(P + "lblHeader"));
        Assert.DoesNotContain("Dispatch", b.Html);
        // Derives request 9303's tick box name by swapping the suffix of its hidden ReqId field.
        var tick = b.Document.QuerySelector("input[name$='$hdnReqId'][value='9303']").GetAttribute("name").Replace("$hdnReqId", "$chkItem");
        b = b.Post(new Dictionary<string, string> { [tick] = "on" }, button: F + "btnDelete");
        // Deletion must remove the request and its workflow log rows together, so both counts are
        // 0.
        Assert.Equal("0 0", site.Scalar("HRDB", "SELECT (SELECT COUNT(*) FROM OTReq WHERE ReqId = 9303) || ' ' || (SELECT COUNT(*) FROM WorkFlow_Log WHERE WorkModule_ID = 9 AND App_ID = 9303)"));
        Assert.DoesNotContain("Audit prep", b.Html);
    }

    // With a second OT stage (Suresh's level-2 approver is Vikram Das, 1006), Meera's approval of request 9305 (93_ot.sql) leaves it in process and not editable:
    // Suresh cannot tick it for deletion, and his lists show it once, by its pending stage.
    [Fact]
    public void APartlyApprovedRequestIsListedOnceInProcessAndCannotBeDeleted()
    {
        // Adds a second OT approval stage only for this test. The finally deletes it so other
        // tests keep the single-stage flow.
        site.Scalar("HRDB", "INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (9, 2, 2)");
        try
        {
            var b = Open("manager&set=EmpCode:1005", "../../HodReqHome.aspx?cl=" + Enc("OT"));
            b.Get(b.Document.GetElementById(P + "navRecent").GetAttribute("href"));
            string item = b.Document.QuerySelector("input[name$='$hdnReqId'][value='9305']").GetAttribute("name").Replace("hdnReqId", "");
            b.Post(new Dictionary<string, string> { [item + "chkItem"] = "on", [item + "txtManagerRemark"] = "Checked" }, button: F + "btnSave");
            // Expects the request still in process (I) and not editable (N). Its log pairs show
            // stage 1 with action 2 and stage 2 with action 0.
            Assert.Equal("I N 1:2 2:0", site.Scalar("HRDB", "SELECT AppStatus || ' ' || IsEditable || ' ' || (SELECT group_concat(w_Stage || ':' || Action_ID, ' ') FROM WorkFlow_Log "
                + "WHERE WorkModule_ID = 9 AND App_ID = 9305 ORDER BY w_Stage) FROM OTReq WHERE ReqId = 9305"));

            b = Open("employee&set=EmpCode:1004", "../../EmpReqHome.aspx?cl=" + Enc("ot"));
            string recent = b.Document.GetElementById(P + "navRecent").GetAttribute("href"), approved = b.Document.GetElementById(P + "navApproved").GetAttribute("href");
            var rows = b.Get(recent).Document.QuerySelectorAll("input[name$='$hdnReqId'][value='9305']");
            // The request appears only once even though it has two log rows.
            Assert.Single(rows);
            Assert.True(b.Document.QuerySelector("input[name='" + rows[0].GetAttribute("name").Replace("$hdnReqId", "$chkItem") + "']").HasAttribute("disabled"));
            Assert.Empty(b.Get(approved).Document.QuerySelectorAll("input[name$='$hdnReqId'][value='9305']"));
        }
        finally
        {
            site.Scalar("HRDB", "DELETE FROM WorkFlow_Rule WHERE WorkModule_ID = 9 AND w_Stage = 2");
        }
    }

    // Runs the site's MasterPg.js in node over the page's In, Out and total boxes and hidden total, calls Save's validateData and returns the hidden total.
    static string SaveScript(string masterJs, string inOT, string outOT, string total)
    {
        // Starts node with stdin and stdout redirected. The script is written whole and stdin is
        // closed, so node runs it to the end and exits.
        var node = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("node") { RedirectStandardInput = true, RedirectStandardOutput = true });
        // Stubs the four elements that validateData reads, keyed by the selector strings passed to
        // querySelector, plus no-op event hooks so MasterPg.js loads outside a browser. The hidden
        // total starts with the same value as the total box.
        node.StandardInput.Write($"var f = {{ '.InOTHrs': {{ value: '{inOT}' }}, '.OutOTHrs': {{ value: '{outOT}' }}, '.TotalOTHrs': {{ value: '{total}' }}, '[id$=\"hdnOTHours\"]': {{ value: '{total}' }} }};\n"
            + "var document = { querySelector: function (s) { return f[s] || null; }, addEventListener: function () {} }, window = { addEventListener: function () {} };\n"
            + masterJs + "\nvalidateData(); console.log(f['[id$=\"hdnOTHours\"]'].value);\n");
        node.StandardInput.Close();
        // Reads stdout to the end before WaitForExit, so a full output pipe cannot stall node.
        string output = node.StandardOutput.ReadToEnd().Trim();
        node.WaitForExit();
        return output;
    }

    [Fact]
    public void AnEditedClaimSavesTheTotalOfItsInAndOutHours()
    {
        var b = ApplyFor(-10);
        string Box(string id) => b.Document.GetElementById(P + id).GetAttribute("value");
        // Day -10 has 2.00 actual hours, prefilled as In 0.00 and Out 2.00, and hdnOTHours mirrors
        // the total.
        Assert.Equal(("2.00", "0.00", "2.00", "2.00"), (b.Text(P + "lblOTHrs"), Box("txtInOtHours"), Box("txtOutOTHours"), Box("hdnOTHours")));
        // The served page loads MasterPg.js, Save calls its validateData, and the boxes carry the classes it reads; the total box is disabled (never posted).
        Assert.Contains("<script src=\"/navbar_files/MasterPg.js\"", b.Html);
        Assert.Equal("return validateData();", b.Document.GetElementById(P + "btnSave").GetAttribute("onclick"));
        Assert.Equal((true, true, true), (b.Document.GetElementById(P + "txtInOtHours").ClassList.Contains("InOTHrs"), b.Document.GetElementById(P + "txtOutOTHours").ClassList.Contains("OutOTHrs"),
            b.Document.GetElementById(P + "txtOTHours").ClassList.Contains("TotalOTHrs") && b.Document.GetElementById(P + "txtOTHours").HasAttribute("disabled")));
        // Uses MasterPg.js as the site serves it. 0.00 + 1.00 gives 1.00, and 0.45 + 0.45 gives
        // 1.30 because 90 minutes carry into an hour. Both replace the stale 2.00 total.
        string js = site.NewBrowser().Get("navbar_files/MasterPg.js").Html, total = SaveScript(js, "0.00", "1.00", "2.00");
        Assert.Equal(("1.00", "1.30"), (total, SaveScript(js, "0.45", "0.45", "2.00")));
        // The script's total is posted in hdnOTHours because the disabled total box is never sent.
        b.Post(new Dictionary<string, string> { [F + "txtInOtHours"] = "0.00", [F + "txtOutOTHours"] = "1.00", [F + "hdnOTHours"] = total, [F + "drpOTCategory"] = "9301" }, button: F + "btnSave");
        Assert.Equal("/EmpReqHome.aspx?cl=" + Enc("ot"), b.Url.PathAndQuery);
        // The newest request stores 0, 1 and 1 as the employee's In, Out and total hours, with 2
        // actual hours; the numbers print without trailing zeros.
        Assert.Equal("0 1 1 2", site.Scalar("HRDB", "SELECT InOTHrsByEMP || ' ' || OutOTHrsByEMP || ' ' || OTHrsByEMP || ' ' || OTHrsActual FROM OTReq WHERE ReqId = (SELECT MAX(ReqId) FROM OTReq)"));
    }
}
