/*
 * Checks homepage.aspx and the pages reached from it for sample users: approval badge counts,
 * which sections show for which menus, the home menu's hubs and their linked pages, the guidelines
 * topic, the mood page method and the CF=ss flag. Open logs a user in and loads a page. Menu reads
 * the home menu's name–address pairs, and Served fails when a navigation landed on the error page.
 * Tests that change menu_info, HomePageTopic or EmpMoodMeter undo it in finally blocks.
 */
using System;
using System.Linq;
using System.Net.Http;
using System.Text;
using Site;
using Xunit;

[Collection("site")]
public class HomePageTests
{
    readonly SiteFixture site;
    public HomePageTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00_BodyContentPlaceHolder_";

    Browser Open(string who, string page = "homepage.aspx")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get(page);
    }

    // The count the approval script writes into a badge, or null.
    static string Badge(Browser b, string id) => b.Html.Split("getElementById('" + id + "').innerHTML = ") is var p && p.Length > 1 ? p[1].Split(';')[0] : null;

    [Fact]
    public void ApprovalBadgesCountWhatAwaitsTheUser()
    {
        // The sample's pending applications all await Anita (1002); Ravi's mobile marks of five weeks and one substitute request too.
        var mgr = Open("manager");
        // The total badge counts every pending item for 1002, shown in parentheses.
        Assert.Equal("(15)", mgr.Text(P + "totalNotiCount"));
        Assert.Equal(("2", "1", "3", "1"), (Badge(mgr, "LeaveCount"), Badge(mgr, "ODCount"), Badge(mgr, "MobileSwipeCount"), Badge(mgr, "SubstituteCount")));
        Assert.Contains("display:block", mgr.Document.GetElementById(P + "dvApproval").GetAttribute("style"));
        // HR sees every module's pending applications (Ravi's two leaves and Suresh Rao's two, 44_leaveapprove.sql), though not the manager's substitute requests.
        var hr = Open("hr");
        // HR gets no substitute badge, so Badge finds no assignment and returns null.
        Assert.Equal(("4", null), (Badge(hr, "LeaveCount"), Badge(hr, "SubstituteCount")));
        // An employee with nothing to approve gets an empty total.
        Assert.Equal("", Open("employee").Text(P + "totalNotiCount"));
    }

    [Fact]
    public void SectionsAndSessionFollowTheUsersMenus()
    {
        var emp = Open("employee");
        // The employee sees self service, quick info and attendance, but not the planner or
        // settings.
        Assert.True(emp.Has(P + "dvSelfService") && emp.Has(P + "dvQuickInfo") && emp.Has(P + "divMyAttendance"));
        Assert.False(emp.Has(P + "dvViewPlannerReport") || emp.Has("ctl00_lnkSettings"));
        Assert.Equal("Corporate Guidelines", emp.Text(P + "lblCGTitle"));
        Assert.Equal("Birthdays", emp.Document.GetElementById(P + "hdnBDTitle").GetAttribute("value"));
        // Session IsMyTrainingList ("YES"/"NO") and IsSettings, as the next pages read them.
        Assert.True(emp.Get("EmpReqHome.aspx?cl=dHJhaW5pbmc").Has(P + "navTrainingList"));
        // Restricting menu 265 to group '3' gives hr the settings link and the training list, and
        // takes the list away from the employee on the same hub.
        site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '3' WHERE MenuId = 265");
        try
        {
            var hr = Open("hr");
            Assert.True(hr.Has("ctl00_lnkSettings"));
            Assert.True(hr.Get("EmpReqHome.aspx?cl=dHJhaW5pbmc").Has(P + "navTrainingList"));
            Assert.False(Open("employee").Get("EmpReqHome.aspx?cl=dHJhaW5pbmc").Has(P + "navTrainingList"));
        }
        finally
        {
            // Group '1' is restored so the other tests see the menu unchanged.
            site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '1' WHERE MenuId = 265");
        }
    }

    // The home menu's links (HRMenu: menu name -> address), and whether a page was served (not an error or the error page).
    static (string Name, string Href)[] Menu(Browser b) => b.Document.QuerySelectorAll("div.link > a").Select(a => (a.TextContent, a.GetAttribute("href"))).ToArray();
    /// <summary>
    /// Fails if the request ended on ErrorPage.aspx or the served page's title starts with "Error".
    /// The message names the step and the URL.
    /// </summary>
    static void Served(Browser b, string what)
    {
        Assert.False(b.Url.AbsolutePath.EndsWith("/ErrorPage.aspx") || b.Html.Contains("<title>Error "), what + ": " + b.Url);
    }

    [Fact]
    public void EmployeeReachesEachModuleHubAndItsPagesFromTheHomeMenu()
    {
        var b = Open("employee");
        var menu = Menu(b);
        // The employee's menu names, in order, up to the first entry ending in "Approvals".
        Assert.Equal(new[] { "Leave", "Leave Cancellation", "Outdoor Duty", "CO+", "Swipe", "Shift Change", "Training", "Time Sheet", "Travel", "Expense", "Short Time Off", "OT",
            "Survey", "Query Desk", "Virtual ID Card", "My Attendance" }, menu.TakeWhile(m => !m.Name.EndsWith("Approvals")).Select(m => m.Name));
        // Holds the absolute paths already visited. HashSet.Add returns false for a repeat, so
        // each linked page is requested only once across the hubs.
        var seen = new System.Collections.Generic.HashSet<string>();
        foreach (var (name, href) in menu.Where(m => m.Href.Contains("/EmpReqHome.aspx")))
        {
            var hub = b.Get(href);
            Served(hub, name);
            Assert.NotEqual("", hub.Text(P + "lblHeader"));
            // ToArray reads the hub's links before any of them is followed. Links set to "#" are
            // skipped.
            foreach (var a in hub.Document.QuerySelectorAll("a[id^=" + P + "nav]").Select(a => a.GetAttribute("href")).Where(h => h != "#" && seen.Add(new Uri(h).AbsolutePath)).ToArray())
                Served(hub.Get(a), name + " " + a);
        }
        Assert.Contains("/Leave/EmpLeaveApp.aspx", seen);
        Assert.Contains("/myloc.aspx", seen);
        Assert.Contains("/Training/TrainingList.aspx", seen);
        // Each entry is a menu name, part of the expected path, an element that should exist and
        // its expected text; a null skips that check.
        foreach (var (name, page, id, text) in new[] { ("Survey", "Surveyfrm", P + "cboSurvey", null), ("Query Desk", "AddQuery", P + "lblHeader", "Raise Query to HR"), ("Virtual ID Card", "VirtualIdCard", null, null) })
        {
            var p = b.Get(menu.Single(m => m.Name == name).Href);
            Served(p, name);
            Assert.Contains(page, p.Url.AbsolutePath);
            if (id != null) Assert.True(p.Has(id), name);
            if (text != null) Assert.Equal(text, p.Text(id));
        }
    }

    [Fact]
    public void ManagerReachesEachApprovalHubAndHrAndTeamMembersTheirOwnMenus()
    {
        var mgr = Open("manager");
        var approvals = Menu(mgr).Where(m => m.Href.Contains("/HodReqHome.aspx")).ToArray();
        // The manager's menu has twelve approval hubs. Each must be served with a header, and so
        // must its recent list.
        Assert.Equal(12, approvals.Length);
        foreach (var (name, href) in approvals)
        {
            var hub = mgr.Get(href);
            Served(hub, name);
            Assert.NotEqual("", hub.Text(P + "lblHeader"));
            Served(hub.Get(hub.Document.GetElementById(P + "navRecent").GetAttribute("href")), name);
        }
        Assert.Contains("Approve Mobile In/out Swipe - HR", Open("hr").Get(Menu(Open("hr")).Single(m => m.Name == "Mobile In/Out (HR)").Href).Text(P + "lblHeader"));
        Assert.Equal("Reply to query", Open("hr").Get(Menu(Open("hr")).Single(m => m.Name == "Reply to Queries").Href).Text(P + "lblHeader"));
        Assert.DoesNotContain(Menu(mgr), m => m.Name == "Reply to Queries");
        // A member of the Stores team has the planner, which shows his team.
        var member = site.NewBrowser();
        // Logs in by user code instead of a role, giving a member of the Stores team.
        member.Get("TestSession.aspx?user=EMP1004");
        member.Get("homepage.aspx");
        Assert.Contains("ViewPlannerReport.aspx", member.Document.GetElementById(P + "lnkViewPlannerReport").GetAttribute("href"));
        Assert.Contains("Suresh Rao", member.Get("ViewPlannerReport.aspx").Html);
    }

    [Fact]
    public void GuidelinesHideWithoutVisiblePolicyTopic()
    {
        // Hiding the PolicyDocs topic hides the guidelines section; the finally block makes it
        // visible again.
        site.Scalar("HRDB", "UPDATE HomePageTopic SET IsVisible = 0 WHERE TopicName = 'PolicyDocs'");
        try
        {
            Assert.Contains("display:none", Open("employee").Document.GetElementById(P + "dvCorporateGuidelines").GetAttribute("style"));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE HomePageTopic SET IsVisible = 1 WHERE TopicName = 'PolicyDocs'");
        }
    }

    [Fact]
    public void MoodSavedThroughPageMethodIsShownNextTime()
    {
        var b = Open("hr");
        Assert.Contains("id='btnSave'", b.Html);
        // The client shares the browser's cookies, so the page method runs in the same hr session.
        using var http = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies });
        var reply = http.PostAsync(new Uri(b.Url, "homepage.aspx/SaveEmpMood"), new StringContent("{\"Moodval\":\"Excellent\"}", Encoding.UTF8, "application/json")).Result;
        // An ASP.NET page method's JSON reply wraps its result in "d". Here the result is "1".
        Assert.Equal("{\"d\":\"1\"}", reply.Content.ReadAsStringAsync().Result);
        try
        {
            b.Get("homepage.aspx");
            // Once the mood is saved, the page shows the stored value and no longer renders the
            // save button.
            Assert.Contains("data-Val='5'data-SliVal='1'", b.Html);
            Assert.DoesNotContain("id='btnSave'", b.Html);
            Assert.Equal("1", b.Document.GetElementById(P + "hdnIsMoodAdded").GetAttribute("value"));
        }
        finally
        {
            // The saved mood row for 1003 is removed so later runs start with no mood recorded.
            site.Scalar("HRDB", "DELETE FROM EmpMoodMeter WHERE emp_code = 1003");
        }
    }

    [Fact]
    public void CfSsOpensSelfService()
    {
        // CF=ss sets hdnOpenSS to "1". Without it the hidden field has no value attribute, so
        // GetAttribute returns null.
        Assert.Equal("1", Open("employee", "homepage.aspx?CF=ss").Document.GetElementById(P + "hdnOpenSS").GetAttribute("value"));
        Assert.Null(Open("employee").Document.GetElementById(P + "hdnOpenSS").GetAttribute("value"));
    }
}
