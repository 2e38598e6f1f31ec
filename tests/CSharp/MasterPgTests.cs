using System;
using System.Collections.Generic;
using Site;
using Xunit;

[Collection("site")]
public class MasterPgTests
{
    readonly SiteFixture site;
    public MasterPgTests(SiteFixture site) { this.site = site; }

    Browser Open(string who, string page = "ChangePassword.aspx")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get(page);
    }

    [Fact]
    public void ShellShowsEmployeeLinksAndLogsVisit()
    {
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
        b.Post(new Dictionary<string, string> { ["ctl00$rdoColList"] = "Red" }, eventTarget: "ctl00$rdoColList$2");
        Assert.Equal("/homepage.aspx", b.Url.AbsolutePath);
        Assert.Equal("EmpTheme=Red", b.Cookies.GetCookies(b.Url)["EmpTheme"].Value);
    }

    [Fact(Skip = "needs a locked page in the build: Leave/EmpLeaveList.aspx (077)")]
    public void LockedPageInProcessModeGoesToNotice()
    {
        string today = DateTime.Today.ToString("dd-MMM-yyyy"), next = DateTime.Today.AddDays(1).ToString("dd-MMM-yyyy");
        site.Scalar("HRDB", "UPDATE ProcessModeSetup SET WFProcessModeEmp = 'Y', WFProcessModeFromDate = $f, WFProcessModeToDate = $t", ("$f", today), ("$t", next));
        try
        {
            var b = Open("employee");
            Assert.Equal("/ChangePassword.aspx", b.Url.AbsolutePath);
            Assert.Equal("/ProcessMode.aspx", b.Get("Leave/EmpLeaveList.aspx").Url.AbsolutePath);
            Assert.Contains("Try again after " + next, b.Text("lblProcessMode"));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE ProcessModeSetup SET WFProcessModeEmp = 'N', WFProcessModeFromDate = NULL, WFProcessModeToDate = NULL");
        }
    }
}
