/*
 * Drives the master page shell through a test-session browser. The signed-in role decides which
 * links show. Each page view adds a WebStats row, and the theme choice is kept in a cookie. A
 * request with no session lands on the error page, and an employee-side process-mode lock sends
 * leave pages to a notice. Tests that change settings restore them in finally blocks.
 */
using System;
using System.Collections.Generic;
using Site;
using Xunit;

[Collection("site")]
public class MasterPgTests
{
    readonly SiteFixture site;
    public MasterPgTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// Each call starts a new browser, so its session and cookies are its own. The role given in
    /// who is the one TestSession.aspx signs in as.
    /// </summary>
    Browser Open(string who, string page = "ChangePassword.aspx")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get(page);
    }

    [Fact]
    public void ShellShowsEmployeeLinksAndLogsVisit()
    {
        // Counted before the visit so the later check sees exactly one new row for employee 1001
        // on this page, whatever earlier tests logged.
        long visits = (long)site.Scalar("HRDB", "SELECT COUNT(*) FROM WebStats WHERE emp_code = 1001 AND PageName = 'ChangePassword.aspx'");
        var page = Open("employee");
        Assert.Contains("Welcome:Ravi", page.Html);
        Assert.Contains(">Acme Industries Ltd</p>", page.Html);
        foreach (var target in new[] { "EmpProf.aspx", "ChangePassword.aspx", "homepage.aspx", "logoff.aspx" })
            Assert.Contains(target, page.Html);
        Assert.True(page.Has("ctl00_lnkSelfService") && page.Has("ctl00_lnkChangePass"));
        Assert.False(page.Has("ctl00_lnkSettings"));
        Assert.Equal(visits + 1, site.Scalar("HRDB", "SELECT COUNT(*) FROM WebStats WHERE emp_code = 1001 AND PageName = 'ChangePassword.aspx'"));
        Assert.True(Open("hr").Has("ctl00_lnkSettings"));
    }

    [Fact]
    public void ThemeColourIsKeptAndHomePageOpens()
    {
        var b = Open("employee");
        // The event target is the list's third item (index 2), so the post acts as that radio
        // button's change and lands on the home page.
        b.Post(new Dictionary<string, string> { ["ctl00$rdoColList"] = "Red" }, eventTarget: "ctl00$rdoColList$2");
        Assert.Equal("/homepage.aspx", b.Url.AbsolutePath);
        // The cookie's value holds the whole name=value pair, so the check is against
        // "EmpTheme=Red" rather than "Red".
        Assert.Equal("EmpTheme=Red", b.Cookies.GetCookies(b.Url)["EmpTheme"].Value);
        Assert.Contains("App_Themes/Red/mobired.css", b.Get("ChangePassword.aspx").Html);
        // A new session takes the choice from the cookie; Maroon has no theme class and falls back to the web setup's (Blue).
        b.Get("TestSession.aspx?as=employee");
        Assert.Contains("App_Themes/Red/mobired.css", b.Get("ChangePassword.aspx").Html);
        b.Post(new Dictionary<string, string> { ["ctl00$rdoColList"] = "Maroon" }, eventTarget: "ctl00$rdoColList$3");
        Assert.Contains("App_Themes/Blue/mobiblue.css", b.Get("ChangePassword.aspx").Html);
    }

    [Fact]
    public void PageWithoutSessionGoesToSessionExpired()
    {
        // This browser skips TestSession.aspx, so it has no session.
        var b = site.NewBrowser().Get("ChangePassword.aspx");
        Assert.Equal("/ErrorPage.aspx", b.Url.AbsolutePath);
        Assert.Contains("Session Expired", b.Html);
    }

    [Fact]
    public void LockedPageInProcessModeGoesToNotice()
    {
        // The employee-side lock of leave pages (ProcessModeSetup, Database/HRDB/21_master.sql) from today to tomorrow.
        string day(int n) => DateTime.Today.AddDays(n).ToString("dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture);
        // The lock runs from today to tomorrow, so it holds during the test and the notice names
        // tomorrow in the dd-MMM-yyyy form that day builds.
        site.Scalar("HRDB", "UPDATE ProcessModeSetup SET WFProcessModeEmp = 'Y', WFProcessModeFromDate = $f, WFProcessModeToDate = $t", ("$f", day(0)), ("$t", day(1)));
        // The admin has cleared the Geo-location key in Standard Settings, which removes the GeoAPI setting.
        var settings = Open("hr", "StdSettings.aspx");
        // Read first, as "" if the field has no value, so finally can put it back.
        string key = settings.Document.GetElementById("ctl00_BodyContentPlaceHolder_txtGeolocationKey").GetAttribute("value") ?? "";
        settings.Post(new Dictionary<string, string> { ["ctl00$BodyContentPlaceHolder$txtGeolocationKey"] = "" }, "ctl00$BodyContentPlaceHolder$btnSave");
        try
        {
            var page = Open("employee", "Leave/EmpLeaveList.aspx?&rp=UmVjZW50IEFwcGxpY2F0aW9ucw");
            Assert.Equal("/ProcessMode.aspx", page.Url.AbsolutePath);
            Assert.Contains("Try again after " + day(1), page.Text("lblProcessMode"));
        }
        finally
        {
            // Runs even when an assertion fails, so neither the lock nor the cleared key outlives
            // this test.
            site.Scalar("HRDB", "UPDATE ProcessModeSetup SET WFProcessModeEmp = 'N', WFProcessModeFromDate = NULL, WFProcessModeToDate = NULL");
            settings = Open("hr", "StdSettings.aspx");
            settings.Post(new Dictionary<string, string> { ["ctl00$BodyContentPlaceHolder$txtGeolocationKey"] = key }, "ctl00$BodyContentPlaceHolder$btnSave");
        }
    }
}
