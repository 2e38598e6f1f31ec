/*
 * Checks that the master page's sign-out link logs employee 1001 off. Signing out must add one
 * MobLogOut row to WebStats, empty the stored SessionId and stop the next page from showing that
 * employee's welcome text.
 */
using System.Linq;
using Site;
using Xunit;

[Collection("site")]
public class LogOffTests
{
    readonly SiteFixture site;
    public LogOffTests(SiteFixture site) { this.site = site; }

    [Fact]
    public void SignOutLinkLogsOffAndClearsSession()
    {
        const string logged = "SELECT COUNT(*) FROM WebStats WHERE emp_code = 1001 AND PageName = '~/LogOff.aspx' AND ActionName = 'MobLogOut'";
        // The count is taken before the browser does anything, so the check after signing out can
        // expect exactly one more row.
        long before = (long)site.Scalar("HRDB", logged);
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        b.Get("ChangePassword.aspx");
        // The master's sign-out link posts its form to logoff.aspx (PostBackUrl).
        b.Document.Forms.First().SetAttribute("action", "logoff.aspx");
        Assert.Equal("You have been logged off.", b.Post(eventTarget: "ctl00$LinkButton1").Text("pLogOff"));
        Assert.Equal(before + 1, site.Scalar("HRDB", logged));
        // A NULL SessionId comes back from Scalar as DBNull, not as a C# null.
        Assert.IsType<System.DBNull>(site.Scalar("HRDB", "SELECT SessionId FROM EmpUserLogin WHERE emp_code = 1001"));
        Assert.DoesNotContain("Welcome:Ravi", b.Get("ChangePassword.aspx").Html);
    }
}
