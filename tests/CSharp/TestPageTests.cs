using Site;
using Xunit;

[Collection("site")]
public class TestPageTests
{
    readonly SiteFixture site;
    public TestPageTests(SiteFixture site) { this.site = site; }

    // The developer shortcuts (buttons 1-7) are all Visible="false": the page serves an empty form and event validation refuses their posts.
    [Fact]
    public void ShortcutsAreHidden()
    {
        var page = site.NewBrowser().Get("TestPage.aspx");
        Assert.True(page.Has("form1"));
        Assert.False(page.Has("button1") || page.Has("divPanel"));
    }
}
