/*
 * Covers mobile clock in and out with location, its approval into a punch, and the employee's
 * geo-fence requests. Clock signs in as 1004 and posts the coordinates that the page's location
 * script would fill in. Next reads the newest mark, so each test clocks in whichever direction the
 * page will accept, whatever earlier tests left behind. Decide acts on the newest mark as approver
 * 1005 and returns its SrNo for the database checks. FenceForm and Fence drive the fence request
 * form.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Site;
using Xunit;

// Mobile clock in/out with location (myloc.aspx, 079), its approval (Atten/MobileIOApproval.aspx, 084), the geo-fence request (Atten/fenceApplicationReq.aspx, 032).
// Suresh Rao (1004) clocks in at the Mumbai Office fence (84_location.sql); Meera Iyer (1005) approves.
[Collection("site")]
public class LocationTests
{
    readonly SiteFixture site;
    public LocationTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00_BodyContentPlaceHolder_", N = "ctl00$BodyContentPlaceHolder$";

    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

    // The clock page as the attendance home links it; the browser's location script fills the hidden fields.
    Browser Clock(string inOut, string lat, string lng)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee&set=EmpCode:1004");
        // Uses the same rp and IsView link form that the attendance home renders.
        b.Get("myloc.aspx?rp=" + Enc(inOut) + "&IsView=" + Enc("1"));
        // Without the add button there is nothing to post, so the page is returned as loaded.
        if (!b.Has(P + "btnAddNew")) return b;
        // Posts as the add button's event target, with the hidden coordinates, fence 1 and a
        // remark.
        return b.Post(new Dictionary<string, string> { [N + "hdnLat"] = lat, [N + "hdnLog"] = lng, [N + "hdnCity"] = "Andheri East, Mumbai", [N + "ddlFence"] = "1", [N + "txtRemark"] = "At desk" },
            eventTarget: N + "btnAddNew");
    }

    // No consecutive mark: the direction Suresh may clock now.
    string Next() => Convert.ToString(site.Scalar("HRDB", "SELECT InOutFlag FROM LocationStatusList WHERE emp_code = 1004 ORDER BY rowid DESC LIMIT 1")) == "1" ? "out" : "in";

    /// <summary>
    /// Template for reading one column of employee 1004's newest mark; {0} is the column name.
    /// </summary>
    const string Latest = "SELECT {0} FROM LocationStatusList WHERE emp_code = 1004 ORDER BY rowid DESC LIMIT 1";

    [Fact]
    public void EmployeeClocksAtTheFenceAndTheApproverApprovesItIntoAPunch()
    {
        const string punches = "SELECT COUNT(*) FROM SwipeData WHERE emp_code = 1004";
        // Scalar returns counts as long here, so they are cast before any comparison.
        var before = (long)site.Scalar("HRDB", punches);
        var dir = Next();
        var b = Clock(dir, "19.075", "72.875");
        Assert.Contains("/myloc.aspx", b.Url.PathAndQuery);
        // The stored location is the fence name in brackets, followed by the reported place.
        Assert.Equal("[Mumbai Office]-Andheri East, Mumbai", site.Scalar("HRDB", string.Format(Latest, "locationInfo")));
        // InOutFlag is 1 for in and 2 for out. FenceFlag 1 records a mark made inside the fence.
        Assert.Equal((dir == "in" ? 1L : 2L, 1L), ((long)site.Scalar("HRDB", string.Format(Latest, "InOutFlag")), (long)site.Scalar("HRDB", string.Format(Latest, "FenceFlag"))));
        // With mobile in/out approval on, the mark is a request awaiting Meera (1005).
        Assert.Equal(1005L, site.Scalar("HRDB", "SELECT w.Apr_Emp_Code FROM Attendence a INNER JOIN WorkFlow_Log w ON w.App_ID = a.SrNo AND w.WorkModule_ID = 11 WHERE a.Emp_code = 1004 AND w.Action_ID = 0 ORDER BY a.SrNo DESC LIMIT 1"));
        // A second mark the same way is refused.
        Assert.StartsWith("Already clocked " + dir, Clock(dir, "19.075", "72.875").Text(P + "lblMsgErrClock"));
        // Approving the request adds exactly one SwipeData punch.
        var srNo = Decide("A");
        Assert.Equal("A", site.Scalar("HRDB", "SELECT AppStatus FROM Attendence WHERE SrNo = $s", ("$s", srNo)));
        Assert.Equal(before + 1, site.Scalar("HRDB", punches));
    }

    [Fact]
    public void ClockingOutsideTheChosenFenceIsRefused()
    {
        // These coordinates lie outside fence 1, so no mark may be written.
        var before = site.Scalar("HRDB", "SELECT COUNT(*) FROM LocationStatusList");
        Assert.StartsWith("Unable to Clock", Clock(Next(), "18.52", "73.85").Text(P + "lblMsgErrClock"));
        Assert.Equal(before, site.Scalar("HRDB", "SELECT COUNT(*) FROM LocationStatusList"));
    }

    // Meera (1005) acts on Suresh's newest mark on the approval page (the range HodReqHome links, here today).
    string Decide(string action)
    {
        // Finds the newest Attendence row of 1004, which is the mark just made.
        var srNo = site.Scalar("HRDB", "SELECT MAX(SrNo) FROM Attendence WHERE Emp_code = 1004").ToString();
        var a = site.NewBrowser();
        a.Get("TestSession.aspx?as=manager&set=EmpCode:1005");
        string day = DateTime.Today.ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture);
        // The range is today to today, so only today's marks are listed.
        a.Get("Atten/MobileIOApproval.aspx?frmdt=" + Enc(day) + "&Todt=" + Enc(day) + "&Callfrom=" + Enc(""));
        // Each row's hidden SrNo field shares its prefix with that row's checkbox, so swapping the
        // suffix gives the box to tick.
        var check = a.Document.QuerySelector("input[type=hidden][value='" + srNo + "']").GetAttribute("name").Replace("hdnSrNo", "chkItem");
        a.Post(new Dictionary<string, string> { [check] = "on", [N + "ddlActionBot"] = action, [N + "txtRemarkBottom"] = "Checked" }, button: N + "btnSave");
        return srNo;
    }

    [Fact]
    public void ApproverRejectsAMobileMark()
    {
        Clock(Next(), "19.075", "72.875");
        var srNo = Decide("R");
        // Rejection sets Action_ID 3 in the workflow log and AppStatus R on the mark.
        Assert.Equal((3L, "R"), ((long)site.Scalar("HRDB", "SELECT Action_ID FROM WorkFlow_Log WHERE WorkModule_ID = 11 AND App_ID = $s", ("$s", srNo)),
            (string)site.Scalar("HRDB", "SELECT AppStatus FROM Attendence WHERE SrNo = $s", ("$s", srNo))));
    }

    // The fence page as the attendance home links it, its form opened with Add.
    Browser FenceForm()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee&set=EmpCode:1004");
        b.Get("EmpReqHome.aspx?cl=" + Enc("attendance"));
        // Follows the fence link from the attendance home instead of a fixed path. TrimStart makes
        // the link relative to the site.
        b.Get(b.Document.QuerySelector("a[href*='fenceApplicationReq']").GetAttribute("href").TrimStart('/'));
        return b.Post(button: N + "btnAddExpense");
    }

    /// <summary>
    /// Builds four corners of one rectangle, where only the north-west longitude varies. At 73.84
    /// it lies west of the north-east corner's 73.86. At 73.90 it lies east of it, and the page
    /// refuses the corners.
    /// </summary>
    static Dictionary<string, string> Fence(string name, string nwy) => new Dictionary<string, string> { [N + "txtFenceName"] = name, [N + "txtNWX"] = "18.53", [N + "txtNWY"] = nwy,
        [N + "txtNEX"] = "18.53", [N + "txtNEY"] = "73.86", [N + "txtSWX"] = "18.51", [N + "txtSWY"] = "73.84", [N + "txtSEX"] = "18.51", [N + "txtSEY"] = "73.86" };

    [Fact]
    public void EmployeeRequestsAFenceAndRemovesIt()
    {
        var b = FenceForm().Post(Fence("Pune Site", "73.84"), button: N + "btnSave");
        // The new fence belongs to 1004 and has ReqStatus 1.
        Assert.Equal((1004L, 1L), ((long)site.Scalar("HRDB", "SELECT emp_code FROM FenceMaster WHERE FenceName = 'Pune Site'"), (long)site.Scalar("HRDB", "SELECT ReqStatus FROM FenceMaster WHERE FenceName = 'Pune Site'")));
        // Ticks the first enabled checkbox in the list and removes that row.
        var check = b.Document.QuerySelector("input[type=checkbox]:not([disabled])").GetAttribute("name");
        b.Post(new Dictionary<string, string> { [check] = "on" }, button: N + "btnRemove");
        Assert.Equal(0L, site.Scalar("HRDB", "SELECT COUNT(*) FROM FenceMaster WHERE FenceName = 'Pune Site'"));
    }

    [Fact]
    public void FenceCornersMustBeInOrderAndNamesUnique()
    {
        Assert.StartsWith("* Please set proper co-ordinates, as North West Longitude", FenceForm().Post(Fence("Bad Site", "73.90"), button: N + "btnSave").Text(P + "lblErrMsg"));
        // A fence name that already exists is refused with its own message.
        Assert.Equal("Mumbai Office is already exist.", FenceForm().Post(Fence("Mumbai Office", "73.84"), button: N + "btnSave").Text(P + "lblErrMsg"));
    }
}
