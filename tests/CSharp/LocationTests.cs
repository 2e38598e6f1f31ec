using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using System.Text.Json;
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

    // The clock page as the attendance home links it; the browser's position fills the coordinates, the page's script (ClockScript) the rest.
    // With the client's time in use, the employee first chooses his time zone (by its name in the list), which posts back.
    Browser Clock(string inOut, string lat, string lng, string who = "employee&set=EmpCode:1004", string req = null, string emp = null, bool camera = false, string zone = null, string temp = null, string remark = "At desk")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        b.Get("myloc.aspx?rp=" + Enc(inOut) + "&IsView=" + Enc("1") + (req == null ? "" : "&Req=" + Enc(req)));
        if (zone != null)
            b.Post(new Dictionary<string, string> { [N + "ddlTimeZones"] = b.Document.QuerySelectorAll("#" + P + "ddlTimeZones option").Single(o => o.TextContent == zone).GetAttribute("value") },
                eventTarget: N + "ddlTimeZones");
        if (!b.Has(P + "btnAddNew")) return b;
        // A manager or HR chooses the team member (the list posts back and brings his fences).
        if (emp != null) b.Post(new Dictionary<string, string> { [N + "ddlEmplist"] = emp }, eventTarget: N + "ddlEmplist");
        var fields = ClockScript(b, lat, lng, emp, camera);
        if (b.Document.QuerySelector("#" + P + "ddlFence option[value='1']") != null) fields[N + "ddlFence"] = "1";
        fields[N + "txtRemark"] = remark;
        if (temp != null) fields[N + "txtBodyTemp"] = temp;
        return b.Post(fields, eventTarget: N + "btnAddNew");
    }

    // Runs the clock page's own script (MasterPg.js, which the served page loads) in node over the served page's fields: the position's place name from the
    // reverse-geocoding service the settings name, then the clock button's take_snapshot (chosen employee, camera frame). Returns the fields it fills.
    Dictionary<string, string> ClockScript(Browser b, string lat, string lng, string emp, bool camera)
    {
        Assert.Contains("<script src=\"/navbar_files/MasterPg.js\"", b.Html);
        Assert.Equal("return take_snapshot();", b.Document.GetElementById(P + "btnAddNew").GetAttribute("onclick"));
        var page = new Dictionary<string, object>();
        foreach (var e in b.Document.QuerySelectorAll("[id^=" + P + "]"))
            page[e.Id.Substring(P.Length)] = e is AngleSharp.Html.Dom.IHtmlSelectElement s
                ? new { value = s.Value, options = s.Options.Select(o => new { value = o.Value, selected = o.Value == emp }).ToArray() } : (object)new { value = e.GetAttribute("value") ?? "" };
        if (camera) page["camEmp"] = new { videoWidth = 4, videoHeight = 3 };
        var fields = JsonSerializer.Deserialize<Dictionary<string, string>>(Node(JsonSerializer.Serialize(page), "hdnLat.value = '" + lat + "'; hdnLog.value = '" + lng + "'; "
            + (camera ? "hdnIsCameraLoaded.value = '1'; " : "") + "await GetCity(hdnLat.value, hdnLog.value); take_snapshot();"));
        return new[] { "hdnLat", "hdnLog", "hdnCity", "hdnSelectedEmp", "hdnImage", "hdnMacdatetime" }.ToDictionary(f => N + f, f => fields[f]);
    }

    // node with a page of these fields (id suffix: value, options) as document; a canvas gives a fixed frame. Prints the fields' values after the code.
    static string Node(string page, string code)
    {
        string script = "const f = JSON.parse(process.env.PAGE); Object.assign(global, f); global.window = { addEventListener() {} }; global.navigator = {};"
            + "global.document = { addEventListener() {}, querySelector: s => f[/\\$=\"(\\w+)\"/.exec(s)[1]] || null, getElementById: id => f[id] || null, querySelectorAll: () => f.rows || [],"
            + " createElement: () => ({ getContext: () => ({ drawImage() {} }), toDataURL: t => 'data:' + t + ';base64,/9j/2wBD' }) };"
            + "eval(require('fs').readFileSync('Web/site/navbar_files/MasterPg.js', 'utf8'));"
            + "(async () => { " + code + " process.stdout.write(JSON.stringify(Object.fromEntries(Object.entries(f).map(([k, v]) => [k, v.value])))); })();";
        var start = new ProcessStartInfo("node", new[] { "-e", script }) { WorkingDirectory = SiteFixture.Root, RedirectStandardOutput = true };
        start.Environment["PAGE"] = page;
        // The browser's clock is in the zone the tests choose on the page (UTC), whatever the machine's.
        start.Environment["TZ"] = "UTC";
        var node = Process.Start(start);
        string output = node.StandardOutput.ReadToEnd();
        node.WaitForExit();
        return output;
    }

    // No consecutive mark: the direction Suresh may clock now.
    string Next() => Convert.ToString(site.Scalar("HRDB", "SELECT InOutFlag FROM LocationStatusList WHERE emp_code = 1004 ORDER BY rowid DESC LIMIT 1")) == "1" ? "out" : "in";

    const string Latest = "SELECT {0} FROM LocationStatusList WHERE emp_code = 1004 ORDER BY rowid DESC LIMIT 1";

    [Fact]
    public void EmployeeClocksAtTheFenceAndTheApproverApprovesItIntoAPunch()
    {
        const string punches = "SELECT COUNT(*) FROM SwipeData WHERE emp_code = 1004";
        var before = (long)site.Scalar("HRDB", punches);
        var dir = Next();
        var b = Clock(dir, "19.075", "72.875");
        Assert.Contains("/myloc.aspx", b.Url.PathAndQuery);
        Assert.Equal("[Mumbai Office]-Kurla, Mumbai", site.Scalar("HRDB", string.Format(Latest, "locationInfo")));
        Assert.Equal((dir == "in" ? 1L : 2L, 1L), ((long)site.Scalar("HRDB", string.Format(Latest, "InOutFlag")), (long)site.Scalar("HRDB", string.Format(Latest, "FenceFlag"))));
        // With mobile in/out approval on, the mark is a request awaiting Meera (1005).
        Assert.Equal(1005L, site.Scalar("HRDB", "SELECT w.Apr_Emp_Code FROM Attendence a INNER JOIN WorkFlow_Log w ON w.App_ID = a.SrNo AND w.WorkModule_ID = 11 WHERE a.Emp_code = 1004 AND w.Action_ID = 0 ORDER BY a.SrNo DESC LIMIT 1"));
        // A second mark the same way is refused.
        Assert.StartsWith("Already clocked " + dir, Clock(dir, "19.075", "72.875").Text(P + "lblMsgErrClock"));
        var srNo = Decide("A");
        Assert.Equal("A", site.Scalar("HRDB", "SELECT AppStatus FROM Attendence WHERE SrNo = $s", ("$s", srNo)));
        Assert.Equal(before + 1, site.Scalar("HRDB", punches));
    }

    // Meera (1005) clocks her team member Suresh (1004) in, Priya (HR, 1003) clocks Ravi (1001): no approval, a punch at once; each lands on her list of clocks.
    [Fact]
    public void ManagerAndHRClockAChosenTeamMemberIntoAPunchAndOpenTheirLists()
    {
        const string punches = "SELECT COUNT(*) FROM SwipeData WHERE emp_code = 1004";
        var before = (long)site.Scalar("HRDB", punches);
        Assert.Equal("Please Select Employee.", Clock("in", "19.075", "72.875", "manager&set=EmpCode:1005", "HOD").Text(P + "lblMsgErrClock"));
        var b = Clock("in", "19.075", "72.875", "manager&set=EmpCode:1005", "HOD", "1004");
        Assert.Equal("/myloc.aspx?rp=" + Enc("out") + "&IsView=" + Enc("0") + "&Req=" + Enc("HOD"), b.Url.PathAndQuery);
        Assert.Equal(("Suresh Rao", "In", "By Manager"), (Item(b, "lblEmpName"), Item(b, "lblInOut"), Item(b, "lblAppliedBy")));
        Assert.Equal("1 1 1005 [Mumbai Office]-Kurla, Mumbai", site.Scalar("HRDB", string.Format(Latest, "InOutFlag || ' ' || AppliedBy || ' ' || AppliedByEmpCode || ' ' || locationInfo")));
        Assert.Equal("A", site.Scalar("HRDB", "SELECT AppStatus FROM Attendence WHERE Emp_code = 1004 ORDER BY SrNo DESC LIMIT 1"));
        Assert.Equal(before + 1, site.Scalar("HRDB", punches));

        b = Clock("in", "19.075", "72.875", "hr", "HR", "1001");
        Assert.Equal("/myloc.aspx?rp=" + Enc("out") + "&IsView=" + Enc("0") + "&Req=" + Enc("HR"), b.Url.PathAndQuery);
        // HR's mark is the latest: Ravi's sample mark of this morning (12_empreqhome.sql) lies no later than the load.
        Assert.Equal(("Ravi Kumar", "By HR"), (Item(b, "lblEmpName"), Item(b, "lblAppliedBy")));
        Assert.Equal("2 1003", site.Scalar("HRDB", "SELECT AppliedBy || ' ' || AppliedByEmpCode FROM LocationStatusList WHERE emp_code = 1001 ORDER BY rowid DESC LIMIT 1"));
    }

    // Priya (HR) clocks Suresh in, then Ravi out (moved two minutes on): on her list Ravi's clock-out lies just above Suresh's clock-in, and counts no time from it.
    [Fact]
    public void HRListCountsNoTimeSpentFromAnotherEmployeesClockIn()
    {
        var (srNo, mark, punch) = (site.Scalar("HRDB", "SELECT MAX(SrNo) FROM Attendence"), site.Scalar("HRDB", "SELECT MAX(rowid) FROM LocationStatusList"), site.Scalar("HRDB", "SELECT MAX(rowid) FROM SwipeData"));
        try
        {
            Clock("in", "19.075", "72.875", "hr", "HR", "1004");
            var b = Clock("out", "19.075", "72.875", "hr", "HR", "1001");
            site.Scalar("HRDB", "UPDATE LocationStatusList SET EntryTime = datetime(EntryTime, '+2 minutes') WHERE rowid = (SELECT MAX(rowid) FROM LocationStatusList)");
            site.Scalar("HRDB", "UPDATE Attendence SET EntryDate = datetime(EntryDate, '+2 minutes') WHERE SrNo = (SELECT MAX(SrNo) FROM Attendence)");
            b = b.Get(b.Url.PathAndQuery.TrimStart('/'));
            Assert.Equal(("Ravi Kumar", "Out", "Suresh Rao", ""), (Item(b, "lblEmpName"), Item(b, "lblInOut"), b.Document.QuerySelector("[id$=lblEmpName_1]").TextContent, Item(b, "lblDiffTime")));
        }
        finally
        {
            site.Scalar("HRDB", "DELETE FROM Attendence WHERE SrNo > $s", ("$s", srNo));
            site.Scalar("HRDB", "DELETE FROM LocationStatusList WHERE rowid > $m", ("$m", mark));
            site.Scalar("HRDB", "DELETE FROM SwipeData WHERE rowid > $p", ("$p", punch));
        }
    }

    // Ravi clocked in this morning (the sample's mark, or HR's, each no later than now): he clocks out and the attendance home offers Clock In; he clocks in
    // again and it offers it no more.
    [Fact]
    public void EmployeeClocksOutAndInAgainAndTheHomeOffersTheNextClock()
    {
        var srNo = site.Scalar("HRDB", "SELECT MAX(SrNo) FROM Attendence");
        var mark = site.Scalar("HRDB", "SELECT MAX(rowid) FROM LocationStatusList");
        try
        {
            Assert.Equal("/myloc.aspx?rp=" + Enc("out") + "&IsView=" + Enc("0"), Clock("out", "19.075", "72.875", "employee").Url.PathAndQuery);
            var home = Home();
            Assert.Equal(("Clock In", "/myloc.aspx?rp=" + Enc("in") + "&IsView=" + Enc("1")), (home.Text(P + "navMarkIn"), home.Document.GetElementById(P + "navMarkIn").GetAttribute("href")));
            Clock("in", "19.075", "72.875", "employee");
            Assert.StartsWith("Clocked In", Home().Text(P + "navMarkIn"));
        }
        finally
        {
            // His marks would await Anita (HodReqHomeTests counts them): they go, and he stays clocked in.
            site.Scalar("HRDB", "DELETE FROM WorkFlow_Log WHERE WorkModule_ID = 11 AND App_ID > $s", ("$s", srNo));
            site.Scalar("HRDB", "DELETE FROM Attendence WHERE SrNo > $s", ("$s", srNo));
            site.Scalar("HRDB", "DELETE FROM LocationStatusList WHERE rowid > $m", ("$m", mark));
        }
    }

    Browser Home()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        return b.Get("EmpReqHome.aspx?cl=" + Enc("attendance"));
    }

    // With the client's time in use, Suresh chooses the sample's zone (UTC, 84_location.sql) and clocks at his clock's time, as the page's script gives it.
    [Fact]
    public void MarkWithTheClientsTimeInTheChosenZoneIsSaved()
    {
        site.Scalar("HRDB", "UPDATE WebUserSetup SET MarkInOutClientMacTime = 'Y'");
        try
        {
            var before = (long)site.Scalar("HRDB", "SELECT COUNT(*) FROM LocationStatusList");
            Assert.Equal("", Clock(Next(), "19.075", "72.875", zone: "UTC").Text(P + "lblMsgErrClock"));
            Assert.Equal((before + 1, 1L), ((long)site.Scalar("HRDB", "SELECT COUNT(*) FROM LocationStatusList"), (long)site.Scalar("HRDB", string.Format(Latest, "TimeZoneId"))));
            Decide("R");
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE WebUserSetup SET MarkInOutClientMacTime = 'N'");
            site.Scalar("HRDB", "UPDATE empinfo SET LastTimeZoneId = NULL WHERE emp_code = 1004");
        }
    }

    // A body temperature above the maximum is saved with the mark; the clock list it returns to warns of it by its startup script, run here with the served MasterPg.js,
    // which shows the warning the stylesheet hides.
    [Fact]
    public void MarkAboveTheMaximumTemperatureIsSavedAndWarned()
    {
        site.Scalar("HRDB", "UPDATE WebUserSetup SET ShowCovid = 'Y', CaptureMaxTemp = '99'");
        try
        {
            var b = Clock(Next(), "19.075", "72.875", temp: "100.50");
            Assert.Equal(100.5, Convert.ToDouble(site.Scalar("HRDB", string.Format(Latest, "BodyTemp"))));
            Assert.Contains("Captured body temperature : <b>100.50</b>", b.Document.GetElementById(P + "lblSnackBar").InnerHtml);
            var startup = b.Document.QuerySelectorAll("script:not([src])").Select(e => e.TextContent).Single(t => t.Contains("showSnackBar"));
            // The block ends with the ScriptManager's start of its library (MicrosoftAjax.js, from ScriptResource.axd), here a no-op.
            var shown = JsonSerializer.Deserialize<Dictionary<string, string>>(Node("{\"snackbar\":{\"value\":\"\"}}",
                "global.Sys = { Application: { initialize() {} } };\n" + startup + "\nsnackbar.value = snackbar.className;"));
            Assert.Equal("show", shown["snackbar"]);
            // The page's stylesheets keep the warning hidden until then.
            var css = string.Concat(b.Document.QuerySelectorAll("link[rel=stylesheet]").Select(l => site.NewBrowser().Get(l.GetAttribute("href").TrimStart('/')).Html));
            Assert.Contains("#snackbar { visibility: hidden; }\n#snackbar.show { visibility: visible; }", css);
            Decide("R");
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE WebUserSetup SET ShowCovid = 'N', CaptureMaxTemp = '0'");
        }
    }

    // Clients of the reverse-geocoding service (the address the clock page is given) that reset their connection before the answer, or hold one idle, leave it
    // and the site running: the next clock still gets its place name.
    [Fact]
    public void ClientsLeavingTheGeocoderEarlyLeaveTheSiteRunning()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee&set=EmpCode:1004");
        var geo = new Uri(b.Get("myloc.aspx?rp=" + Enc("in") + "&IsView=" + Enc("1")).Document.GetElementById(P + "hdnKey").GetAttribute("value"));
        foreach (var request in new[] { "GET /?lat=19.075", "GET /?lat=19.075&lon=72.875 HTTP/1.1\r\n\r\n" })
            using (var client = new TcpClient(geo.Host, geo.Port) { LingerState = new LingerOption(true, 0) })
                client.GetStream().Write(Encoding.ASCII.GetBytes(request));
        // A client that keeps its connection open without asking (a browser's spare connection) holds up no other.
        using (new TcpClient(geo.Host, geo.Port))
            Assert.Equal("{\"name\":\"Kurla, Mumbai\"}", new System.Net.Http.HttpClient { Timeout = TimeSpan.FromSeconds(10) }.GetStringAsync(geo + "?lat=19.075&lon=72.875").Result);
        Clock(Next(), "19.075", "72.875");
        Assert.Equal("[Mumbai Office]-Kurla, Mumbai", site.Scalar("HRDB", string.Format(Latest, "locationInfo")));
        Decide("R");
    }

    // The first (latest) item of the clock list.
    static string Item(Browser b, string id) => b.Document.QuerySelector("[id$=" + id + "_0]")?.TextContent.Trim();

    [Fact]
    public void PhotoIsTakenWhenTheSettingAsksForOne()
    {
        site.Scalar("HRDB", "UPDATE WebUserSetup SET SaveEmpImgMobile = 'Y'");
        try
        {
            var dir = Next();
            Assert.StartsWith("Can not save record as Camera is not loaded properly", Clock(dir, "19.075", "72.875").Text(P + "lblMsgErrClock"));
            Clock(dir, "19.075", "72.875", camera: true);
            var file = (string)site.Scalar("HRDB", string.Format(Latest, "EmpImage"));
            Assert.StartsWith("EmpImg_", file);
            Assert.Equal("data:image/jpeg;base64,/9j/2wBD", File.ReadAllText(Path.Combine(SiteFixture.Out, "site", "UserData", "EmpMobImg", file)));
            Decide("R"); // leaves no mark pending (HodReqHomeTests counts them)
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE WebUserSetup SET SaveEmpImgMobile = 'N'");
        }
    }

    // Anita (1002) approves Ravi's sample mark of this morning (29_hodreqhome.sql) on the week list HodReqHome links: it becomes his punch.
    [Fact]
    public void ManagerApprovesTheSampleMarkIntoAPunch()
    {
        var a = site.NewBrowser();
        a.Get("TestSession.aspx?as=manager");
        a.Get("HodReqHome.aspx?cl=" + Enc("attendance"));
        a.Get(a.Document.GetElementById(P + "navRecent").GetAttribute("href").TrimStart('/'));
        var check = a.Document.QuerySelector("input[type=hidden][value='1'][name$=hdnSrNo]").GetAttribute("name").Replace("hdnSrNo", "chkItem");
        try
        {
            a.Post(new Dictionary<string, string> { [check] = "on", [N + "ddlActionBot"] = "A", [N + "txtRemarkBottom"] = "Seen" }, button: N + "btnSave");
            Assert.Equal("A", site.Scalar("HRDB", "SELECT AppStatus FROM Attendence WHERE SrNo = 1"));
            Assert.Equal(1L, site.Scalar("HRDB", Punch.Replace("DELETE", "SELECT COUNT(*)"), ("$d", DateTime.Today.ToString("yyyy-MM-dd"))));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE Attendence SET AppStatus = 'I', Apr_Remark = NULL WHERE SrNo = 1");
            site.Scalar("HRDB", "UPDATE WorkFlow_Log SET Action_ID = 0, Apr_Emp_Code_Actual = NULL, Feedback_Apr = NULL WHERE WorkModule_ID = 11 AND App_ID = 1");
            site.Scalar("HRDB", Punch, ("$d", DateTime.Today.ToString("yyyy-MM-dd")));
        }
    }

    // The approval list's startup script (FilterData, run here with the served MasterPg.js) makes its search box show the marks that hold its text.
    [Fact]
    public void ApproverSearchesTheMarksList()
    {
        var a = site.NewBrowser();
        a.Get("TestSession.aspx?as=manager");
        a.Get("HodReqHome.aspx?cl=" + Enc("attendance"));
        a.Get(a.Document.GetElementById(P + "navRecent").GetAttribute("href").TrimStart('/'));
        var startup = a.Document.QuerySelectorAll("script:not([src])").Select(e => e.TextContent).Single(t => t.Contains("FilterData"));
        var rows = a.Document.QuerySelectorAll("#" + P + "pnlList .leaveRow").Select(r => new { textContent = r.TextContent, style = new { display = "" } }).ToArray();
        var shown = JsonSerializer.Deserialize<Dictionary<string, string>>(Node(JsonSerializer.Serialize(new { txtSearch = new { value = "" }, shown = new { value = "" }, rows }),
            "global.Sys = { Application: { initialize() {} } };\n" + startup + "\nconst count = t => { txtSearch.value = t; txtSearch.oninput(); return rows.filter(r => r.style.display != 'none').length; };"
            + " shown.value = count('nobody') + ' ' + count('ravi KUMAR');"));
        Assert.Equal("0 " + rows.Length, shown["shown"]);
        Assert.NotEmpty(rows);
    }

    const string Punch = "DELETE FROM SwipeData WHERE emp_code = 1001 AND date(Dt) = $d AND strftime('%H:%M:%S', Entry_Time) = (SELECT strftime('%H:%M:%S', EntryDate) FROM Attendence WHERE SrNo = 1) AND In_Out = 'In'";

    [Fact]
    public void ClockingOutsideTheChosenFenceIsRefused()
    {
        var before = site.Scalar("HRDB", "SELECT COUNT(*) FROM LocationStatusList");
        Assert.StartsWith("Unable to Clock", Clock(Next(), "18.52", "73.85").Text(P + "lblMsgErrClock"));
        Assert.Equal(before, site.Scalar("HRDB", "SELECT COUNT(*) FROM LocationStatusList"));
    }

    // Meera (1005) acts on Suresh's newest mark on the approval page (the range HodReqHome links, here today).
    string Decide(string action)
    {
        var srNo = site.Scalar("HRDB", "SELECT MAX(SrNo) FROM Attendence WHERE Emp_code = 1004").ToString();
        var a = site.NewBrowser();
        a.Get("TestSession.aspx?as=manager&set=EmpCode:1005");
        string day = DateTime.Today.ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture);
        a.Get("Atten/MobileIOApproval.aspx?frmdt=" + Enc(day) + "&Todt=" + Enc(day) + "&Callfrom=" + Enc(""));
        var check = a.Document.QuerySelector("input[type=hidden][value='" + srNo + "']").GetAttribute("name").Replace("hdnSrNo", "chkItem");
        a.Post(new Dictionary<string, string> { [check] = "on", [N + "ddlActionBot"] = action, [N + "txtRemarkBottom"] = "Checked" }, button: N + "btnSave");
        return srNo;
    }

    // Suresh's remark shows as he typed it on his clock list, and when the approver opens his mark from hers.
    [Fact]
    public void RemarkShowsAsTyped()
    {
        Assert.Equal("Met client <Andheri office>", Item(Clock(Next(), "19.075", "72.875", remark: "Met client <Andheri office>"), "lblRemark"));
        var srNo = site.Scalar("HRDB", "SELECT MAX(SrNo) FROM Attendence WHERE Emp_code = 1004").ToString();
        var a = site.NewBrowser();
        a.Get("TestSession.aspx?as=manager&set=EmpCode:1005");
        string day = DateTime.Today.ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture);
        a.Get("Atten/MobileIOApproval.aspx?frmdt=" + Enc(day) + "&Todt=" + Enc(day) + "&Callfrom=" + Enc(""));
        var link = a.Document.QuerySelector("input[type=hidden][value='" + srNo + "']").GetAttribute("name").Replace("hdnSrNo", "lnkDetails");
        Assert.Contains("Met client <Andheri office>", a.Post(eventTarget: link).Text(P + "lblRemark"));
        Decide("R");
    }

    [Fact]
    public void ApproverRejectsAMobileMark()
    {
        Clock(Next(), "19.075", "72.875");
        var srNo = Decide("R");
        Assert.Equal((3L, "R"), ((long)site.Scalar("HRDB", "SELECT Action_ID FROM WorkFlow_Log WHERE WorkModule_ID = 11 AND App_ID = $s", ("$s", srNo)),
            (string)site.Scalar("HRDB", "SELECT AppStatus FROM Attendence WHERE SrNo = $s", ("$s", srNo))));
    }

    // The fence page as the attendance home links it, its form opened with Add.
    Browser FenceForm()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee&set=EmpCode:1004");
        b.Get("EmpReqHome.aspx?cl=" + Enc("attendance"));
        b.Get(b.Document.QuerySelector("a[href*='fenceApplicationReq']").GetAttribute("href").TrimStart('/'));
        return b.Post(button: N + "btnAddExpense");
    }

    static Dictionary<string, string> Fence(string name, string nwy) => new Dictionary<string, string> { [N + "txtFenceName"] = name, [N + "txtNWX"] = "18.53", [N + "txtNWY"] = nwy,
        [N + "txtNEX"] = "18.53", [N + "txtNEY"] = "73.86", [N + "txtSWX"] = "18.51", [N + "txtSWY"] = "73.84", [N + "txtSEX"] = "18.51", [N + "txtSEY"] = "73.86" };

    [Fact]
    public void EmployeeRequestsAFenceAndRemovesIt()
    {
        var b = FenceForm().Post(Fence("Pune Site", "73.84"), button: N + "btnSave");
        Assert.Equal((1004L, 1L), ((long)site.Scalar("HRDB", "SELECT emp_code FROM FenceMaster WHERE FenceName = 'Pune Site'"), (long)site.Scalar("HRDB", "SELECT ReqStatus FROM FenceMaster WHERE FenceName = 'Pune Site'")));
        var check = b.Document.QuerySelector("input[type=checkbox]:not([disabled])").GetAttribute("name");
        b.Post(new Dictionary<string, string> { [check] = "on" }, button: N + "btnRemove");
        Assert.Equal(0L, site.Scalar("HRDB", "SELECT COUNT(*) FROM FenceMaster WHERE FenceName = 'Pune Site'"));
    }

    [Fact]
    public void FenceCornersMustBeInOrderAndNamesUnique()
    {
        Assert.StartsWith("* Please set proper co-ordinates, as North West Longitude", FenceForm().Post(Fence("Bad Site", "73.90"), button: N + "btnSave").Text(P + "lblErrMsg"));
        Assert.Equal("Mumbai Office is already exist.", FenceForm().Post(Fence("Mumbai Office", "73.84"), button: N + "btnSave").Text(P + "lblErrMsg"));
    }
}
