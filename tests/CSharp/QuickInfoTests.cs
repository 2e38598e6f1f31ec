/*
 * Checks which links the Quick Info page shows, against the menu_info table. Each test opens a new
 * browser, signs in through TestSession.aspx with a role and optional session settings, then reads
 * the hrefs of the page's sub-links. Tests that change menu_info put the rows back in finally. The
 * "site" collection gives every class in it one shared SiteFixture, so they all see the same
 * database.
 */
using System;
using System.Linq;
using Site;
using Xunit;

[Collection("site")]
public class QuickInfoTests
{
    readonly SiteFixture site;
    public QuickInfoTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// set is URL-escaped because values such as the base address hold ':', '?' and '='. query is
    /// appended to QuickInfo.aspx exactly as given, so a caller passing one must start it with '?'.
    /// </summary>
    Browser Open(string who, string set = "", string query = "")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who + "&set=" + Uri.EscapeDataString(set));
        return b.Get("QuickInfo.aspx" + query);
    }

    /// <summary>
    /// Returns the hrefs in document order. The full-array check and the [0] lookups therefore
    /// depend on the order in which the page lists its menus.
    /// </summary>
    static string[] Links(Browser b) => b.Document.QuerySelectorAll("#ctl00_BodyContentPlaceHolder_divsubLink a").Select(a => a.GetAttribute("href")).ToArray();

    [Fact]
    public void ShowsTheQuickInfoMenusOfTheUsersGroups()
    {
        var b = Open("employee");
        Assert.Equal("Quick Info", b.Text("ctl00_BodyContentPlaceHolder_h3header"));
        Assert.Equal(new[] { "/SelfService/HolidayList.aspx", "/SelfService/LeaveBalanceDetail.aspx?reqFor=ZW1w", "/SelfService/MyApprover.aspx",
            "/SelfService/MyDocuments.aspx", "/SelfService/LoanReport.aspx", "/SelfService/ReimDetails.aspx" }, Links(b));
        // The first link is followed (its leading '/' trimmed) to confirm it leads to a real page
        // and not just a listed href.
        Assert.Contains("Foundation Day", b.Get(Links(b)[0].TrimStart('/')).Html);
        // Moves menu 3 to group 3. The checks that follow expect the employee login to lose the
        // link and the hr login to gain it.
        site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '3' WHERE MenuId = 3");
        try
        {
            Assert.DoesNotContain("/SelfService/MyApprover.aspx", Links(Open("employee")));
            Assert.Contains("/SelfService/MyApprover.aspx", Links(Open("hr")));
        }
        finally { site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '1' WHERE MenuId = 3"); }
    }

    [Fact]
    public void CfSsDropsTheMarkerFromTheBaseAddress()
    {
        var b = Open("employee", "AppBaseUrl:http://host?cf=ss", "?CF=SS");
        // Both checks run in the same browser, so they share the session's AppBaseUrl. With CF=ss
        // in the query, the link keeps the whole base address, marker included. Without it, the
        // '?cf=ss' part is gone before the path is added.
        Assert.Equal("http://host?cf=ss/SelfService/HolidayList.aspx", Links(b.Get("QuickInfo.aspx?CF=ss"))[0]);
        Assert.Equal("http://host/SelfService/HolidayList.aspx", Links(b.Get("QuickInfo.aspx"))[0]);
    }

    [Fact]
    public void SettingsMenuRightDecidesTheSettingsLink()
    {
        Assert.False(Open("employee").Has("ctl00_lnkSettings"));
        Assert.True(Open("hr").Has("ctl00_lnkSettings"));
        // Menu 900 controls the settings link. Giving it to group 1 makes the link appear for the
        // employee login, and finally returns it to group 2.
        site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '1' WHERE MenuId = 900");
        try
        {
            Assert.True(Open("employee").Has("ctl00_lnkSettings"));
        }
        finally { site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '2' WHERE MenuId = 900"); }
    }
}
