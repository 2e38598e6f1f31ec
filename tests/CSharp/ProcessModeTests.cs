/*
 * Checks the notice page shown when pages are locked: a failed check message from the query
 * string, and a lock period taken from session values.
 */
using Site;
using Xunit;

[Collection("site")]
public class ProcessModeTests
{
    readonly SiteFixture site;
    public ProcessModeTests(SiteFixture site) { this.site = site; }

    [Fact]
    public void ReqFailShowsValidationFailure()
    {
        // No session is needed. The reqFail=1 query value alone selects the failure message.
        var page = site.NewBrowser().Get("ProcessMode.aspx?reqFail=1");
        Assert.Contains("Failed to validate Process mode access", page.Text("lblProcessMode"));
    }

    [Fact]
    public void ShowsPeriodFromSession()
    {
        var b = site.NewBrowser();
        // Only session values are set, with no role. The dates are shown exactly as given.
        b.Get("TestSession.aspx?set=ProcessModeFromDate:01-Dec-2026,ProcessModeToDate:05-Dec-2026");
        var text = b.Get("ProcessMode.aspx").Text("lblProcessMode");
        Assert.Contains("in Process mode for Period 01-Dec-2026 to 05-Dec-2026", text);
        Assert.Contains("Try again after 05-Dec-2026", text);
    }
}
