/*
 * Checks the portal home page for each sample user: its approval badges, which sections show, the
 * session flags it sets for later pages, the mood page method and the CF switch. Open signs in and
 * loads a page. Badge reads counts from the inline script text, because those values exist only as
 * script assignments in the HTML. Tests that change menu_info, HomePageTopic or EmpMoodMeter undo
 * the change in finally.
 */
using System;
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
        // The total covers every module, not only the four badges read next.
        Assert.Equal("(15)", mgr.Text(P + "totalNotiCount"));
        Assert.Equal(("2", "1", "3", "1"), (Badge(mgr, "LeaveCount"), Badge(mgr, "ODCount"), Badge(mgr, "MobileSwipeCount"), Badge(mgr, "SubstituteCount")));
        Assert.Contains("display:block", mgr.Document.GetElementById(P + "dvApproval").GetAttribute("style"));
        // HR sees every module's pending applications (Ravi's two leaves and Suresh Rao's two, 44_leaveapprove.sql), though not the manager's substitute requests.
        var hr = Open("hr");
        // The HR user sees four pending leaves but no substitute badge at all.
        Assert.Equal(("4", null), (Badge(hr, "LeaveCount"), Badge(hr, "SubstituteCount")));
        Assert.Equal("", Open("employee").Text(P + "totalNotiCount"));
    }

    [Fact]
    public void SectionsAndSessionFollowTheUsersMenus()
    {
        var emp = Open("employee");
        Assert.True(emp.Has(P + "dvSelfService") && emp.Has(P + "dvQuickInfo"));
        Assert.False(emp.Has(P + "dvViewPlannerReport") || emp.Has(P + "divMyAttendance") || emp.Has("ctl00_lnkSettings"));
        Assert.Equal("Corporate Guidelines", emp.Text(P + "lblCGTitle"));
        Assert.Equal("Birthdays", emp.Document.GetElementById(P + "hdnBDTitle").GetAttribute("value"));
        // Grants a My Training menu to group 3 only, for the length of the try block.
        site.Scalar("HRDB", "INSERT INTO menu_info (MenuId, MenuName, PageUrl, WebUserGroupIds, Section) VALUES (9028, 'My Training', '~/Training/TrainingList.aspx', '3', NULL)");
        try
        {
            // Session IsMyTrainingList ("YES"/"NO") and IsSettings, as the next pages read them.
            var hr = Open("hr");
            Assert.True(hr.Has("ctl00_lnkSettings"));
            Assert.True(hr.Get("EmpReqHome.aspx?cl=dHJhaW5pbmc").Has(P + "navTrainingList"));
            // emp's session was built before this row existed, so its training flag stays off and
            // the link is missing.
            Assert.False(emp.Get("EmpReqHome.aspx?cl=dHJhaW5pbmc").Has(P + "navTrainingList"));
        }
        finally
        {
            site.Scalar("HRDB", "DELETE FROM menu_info WHERE MenuId = 9028");
        }
    }

    [Fact]
    public void GuidelinesHideWithoutVisiblePolicyTopic()
    {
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
        // Shares the browser's cookies so that the page method runs in the signed-in session.
        using var http = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies });
        var reply = http.PostAsync(new Uri(b.Url, "homepage.aspx/SaveEmpMood"), new StringContent("{\"Moodval\":\"Excellent\"}", Encoding.UTF8, "application/json")).Result;
        // ASP.NET page methods wrap their return value in a "d" property; here it is "1".
        Assert.Equal("{\"d\":\"1\"}", reply.Content.ReadAsStringAsync().Result);
        try
        {
            b.Get("homepage.aspx");
            // Once saved, the mood is rendered as selected and the save button is gone.
            Assert.Contains("data-Val='5'data-SliVal='1'", b.Html);
            Assert.DoesNotContain("id='btnSave'", b.Html);
            Assert.Equal("1", b.Document.GetElementById(P + "hdnIsMoodAdded").GetAttribute("value"));
        }
        finally
        {
            // Removes the mood saved for employee 1003 so that a later run starts without one.
            site.Scalar("HRDB", "DELETE FROM EmpMoodMeter WHERE emp_code = 1003");
        }
    }

    [Fact]
    public void CfSsOpensSelfService()
    {
        Assert.Equal("1", Open("employee", "homepage.aspx?CF=ss").Document.GetElementById(P + "hdnOpenSS").GetAttribute("value"));
        // Without CF=ss, the hidden field has no value attribute at all.
        Assert.Null(Open("employee").Document.GetElementById(P + "hdnOpenSS").GetAttribute("value"));
    }
}
