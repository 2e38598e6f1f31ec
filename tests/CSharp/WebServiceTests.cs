/*
 * Calls the home page's ASMX web service with JSON inside a browser session and checks that an
 * alert disappears once it is marked read.
 */
using System;
using System.Net.Http;
using System.Text;
using Site;
using Xunit;

[Collection("site")]
public class WebServiceTests
{
    readonly SiteFixture site;
    public WebServiceTests(SiteFixture site) { this.site = site; }

    // The home page web service answers script (JSON) calls in the signed-in employee's session.
    [Fact]
    public void EmployeeSeesAlertUntilMarkedRead()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        // Shares the browser's cookies so the service calls run in the TestSession user's session;
        // the base address is the site root.
        using var http = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }) { BaseAddress = new Uri(b.Url, "/") };
        string Call(string method, string json) => http.PostAsync("SpnStarService.asmx/" + method, new StringContent(json, Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result;

        Assert.Contains("Submit your investment declaration", Call("FillAlerts", "{}"));
        // ASMX JSON replies wrap the result in "d". After alert 1 is marked, FillAlerts returns an
        // empty string.
        Assert.Equal("{\"d\":true}", Call("UpdateAlerts", "{\"alertid\":1}"));
        Assert.Equal("{\"d\":\"\"}", Call("FillAlerts", "{}"));
        Assert.Equal(1L, site.Scalar("HRDB", "SELECT IsViewed FROM EmpAlerts WHERE noteid = 1"));
    }
}
