/*
 * Drives the employee module home page as sample users and checks the links and sections it
 * renders for each module. Open sets up a session, with optional extra values, then requests the
 * home page with the module encoded in cl. Href and the Has and Text checks then read that page by
 * client ID. The settings test changes the shared WebUserSetup row and puts it back in finally,
 * because every test in the "site" collection sees the same database.
 */
using System;
using System.Text;
using Site;
using Xunit;

/// <summary>
/// Tests in this xUnit collection share one SiteFixture and do not run in parallel with each other.
/// A setting one test changes stays visible to the others until it is put back.
/// </summary>
[Collection("site")]
public class EmpReqHomeTests
{
    readonly SiteFixture site;
    public EmpReqHomeTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// This is the client ID prefix that ASP.NET gives to controls inside the master page's body
    /// placeholder. Every lookup puts it in front of the short control ID.
    /// </summary>
    const string P = "ctl00_BodyContentPlaceHolder_";

    /// <summary>
    /// Plain Base64 of the UTF-8 bytes with the padding cut, so "in" becomes "aW4=" and is sent as
    /// "aW4". Unlike the other test classes here, it leaves '+' and '/' unchanged.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=');

    // The module's home (cl = EncodeData(module)) for a sample user; set = extra session values.
    Browser Open(string who, string module, string set = "")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who + "&set=" + set);
        return b.Get("EmpReqHome.aspx?cl=" + Enc(module));
    }

    /// <summary>
    /// Returns null instead of throwing when the control is not rendered, so a missing link fails
    /// the Equal check rather than the lookup.
    /// </summary>
    static string Href(Browser b, string id) => b.Document.GetElementById(P + id)?.GetAttribute("href");

    [Fact]
    public void LeaveHomeShowsApplyAndListLinks()
    {
        var b = Open("employee", "leave");
        Assert.Equal("Leave", b.Text(P + "lblHeader"));
        Assert.Equal("/Leave/EmpLeaveApp.aspx?LeaveAppType=TA&trno=MA&ed=MQ", Href(b, "navApply"));
        Assert.Equal("/Leave/EmpLeaveList.aspx?&rp=" + Enc("Recent Applications"), Href(b, "navRecent"));
        Assert.Equal("/Leave/EmpLeaveList.aspx?&rp=" + Enc("Approved Applications"), Href(b, "navApproved"));
        Assert.Equal("/Leave/EmpLeaveList.aspx?&rp=" + Enc("Rejected Applications"), Href(b, "navRejected"));
        Assert.Equal("/Leave/EmpLeaveList.aspx?&rp=" + Enc("Lapsed Applications"), Href(b, "navLapsed"));
        // The leave home must show none of these extras. Each id is passed as the failure message
        // to name the one that appeared.
        foreach (var id in new[] { "divLnkMarkIn", "divLnkMarkOut", "divClockList", "divLnkFenceReq", "divLnkTourMaster", "divTrainingList", "divBackToHome" })
            Assert.False(b.Has(P + id), id);
    }

    [Fact]
    public void ModulesShowTheirOwnExtras()
    {
        Assert.Equal("/TravelDesk/TourMaster.aspx", Href(Open("employee", "travel"), "navTourMaster"));
        var expense = Open("employee", "expense");
        Assert.Equal("/Expense/ExpenseEntry.aspx?cl=" + Enc("Submit"), Href(expense, "navSubmitExp"));
        // The submit block exists on the page, so its style must also be checked to prove it is
        // visible.
        Assert.Contains("display:block", expense.Document.GetElementById(P + "divLnkSubmitExp").GetAttribute("style"));
        // The training list link only appears when the session holds IsMyTrainingList set to YES.
        Assert.False(Open("employee", "training").Has(P + "divTrainingList"));
        Assert.Equal("/Training/TrainingList.aspx", Href(Open("employee", "training", "IsMyTrainingList:YES"), "navTrainingList"));
        var sheet = Open("employee", "timesheet");
        Assert.Equal("Choose Week", sheet.Text(P + "navApply"));
        Assert.False(sheet.Has(P + "divLnkLapsed"));
    }

    [Fact]
    public void AttendanceHomeShowsClockLinksByRoleAndClockState()
    {
        var emp = Open("employee", "attendance"); // the sample employee clocked in this morning
        Assert.StartsWith("Clocked In", emp.Text(P + "navMarkIn"));
        // Once the employee is clocked in, mark-in becomes a status label with a dead "#" link,
        // and mark-out carries rp=Enc("out").
        Assert.Equal("#", Href(emp, "navMarkIn"));
        Assert.Equal("/myloc.aspx?rp=" + Enc("out") + "&IsView=MQ", Href(emp, "navMarkOut"));
        Assert.True(emp.Has(P + "divClockList") && emp.Has(P + "divLnkFenceReq") && !emp.Has(P + "divLnkApply"));
        Assert.False(emp.Has(P + "divLnkMarkInManager") || emp.Has(P + "divLnkMarkInHR"));
        // A manager also gets a mark-in link tagged Req=Enc("HOD"). The HR user instead gets a
        // list link tagged Req=Enc("HR").
        var mgr = Open("manager", "attendance");
        Assert.Equal("/myloc.aspx?rp=" + Enc("in") + "&IsView=MQ", Href(mgr, "navMarkIn"));
        Assert.Equal("/myloc.aspx?rp=" + Enc("in") + "&IsView=MQ&Req=" + Enc("HOD"), Href(mgr, "navMarkInManager"));
        Assert.False(mgr.Has(P + "divLnkMarkInHR"));
        var hr = Open("hr", "attendance");
        Assert.Equal("/myloc.aspx?rp=" + Enc("out") + "&IsView=MA&Req=" + Enc("HR"), Href(hr, "navListHR"));
        Assert.False(hr.Has(P + "divLnkMarkInManager"));
    }

    [Fact]
    public void SettingsHideWhatTheyDoNotAllow()
    {
        // Switches off employee and manager mark-in and new fence requests, and renames OT, on
        // every WebUserSetup row.
        site.Scalar("HRDB", "UPDATE WebUserSetup SET AllowMarkInEmp = 'N', AllowMarkInMng = 'N', AllowEmpFenceNew = 'N', NomenclatureOT = 'Overtime'");
        try
        {
            var b = Open("manager", "attendance");
            Assert.False(b.Has(P + "divLnkMarkIn") || b.Has(P + "divLnkFenceReq") || b.Has(P + "divLnkMarkInManager"));
            Assert.True(b.Has(P + "divLnkMarkOut") && b.Has(P + "divLnkMarkOutManager"));
            Assert.Equal("Overtime", Open("employee", "ot").Text(P + "lblHeader"));
        }
        finally
        {
            // Writes back fixed values, not values read before the change.
            site.Scalar("HRDB", "UPDATE WebUserSetup SET AllowMarkInEmp = 'Y', AllowMarkInMng = 'Y', AllowEmpFenceNew = 'Y', NomenclatureOT = 'OT'");
        }
    }

    [Fact]
    public void SignInForMarkingGetsQuickButtonsInsteadOfSections()
    {
        // IsLoginReq and AppBaseUrl in the session switch the page to quick buttons. Their links
        // are absolute URLs built on AppBaseUrl, and the usual sections are left out.
        var b = Open("manager", "attendance", "IsLoginReq:Y,AppBaseUrl:http://site");
        Assert.Equal("http://site/homepage.aspx", Href(b, "QuickBackToHome"));
        Assert.Equal("http://site/myloc.aspx?rp=" + Enc("in") + "&IsView=MQ", Href(b, "QuickMarkIn"));
        Assert.False(b.Has(P + "divLnkMarkIn") || b.Has(P + "divClockList") || b.Has(P + "divLnkFenceReq") || b.Has(P + "divLnkMarkInManager"));
    }
}
