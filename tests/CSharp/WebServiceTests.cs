using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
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
        using var http = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }) { BaseAddress = new Uri(b.Url, "/") };
        string Call(string method, string json) => http.PostAsync("SpnStarService.asmx/" + method, new StringContent(json, Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result;

        Assert.Contains("Submit your investment declaration", Call("FillAlerts", "{}"));
        Assert.Equal("{\"d\":true}", Call("UpdateAlerts", "{\"alertid\":1}"));
        Assert.Equal("{\"d\":\"\"}", Call("FillAlerts", "{}"));
        Assert.Equal(1L, site.Scalar("HRDB", "SELECT IsViewed FROM EmpAlerts WHERE noteid = 1"));
    }

    // The served home page's script (homepage.js), run by node against the site in the browser's session (optionally with a click after it
    // has filled the page): the HTML it put in each element, by id.
    Dictionary<string, string> RunHomePage(Browser b, string click = null)
    {
        string js = Path.Combine(Path.GetTempPath(), "homepage." + Guid.NewGuid().ToString("N") + ".js");
        File.WriteAllText(js, site.NewBrowser().Get("homepage.js").Html);
        var node = new ProcessStartInfo("node") { RedirectStandardOutput = true };
        foreach (var a in new[] { Path.Combine(SiteFixture.Root, "tests", "CSharp", "homepage.driver.js"), new Uri(b.Url, "/").ToString(), b.Cookies.GetCookieHeader(b.Url), js, click })
            if (a != null) node.ArgumentList.Add(a);
        using var p = Process.Start(node);
        string output = p.StandardOutput.ReadToEnd();
        p.WaitForExit();
        File.Delete(js);
        return System.Text.Json.JsonSerializer.Deserialize<Dictionary<string, string>>(output);
    }

    [Fact]
    public void HomePageScriptFillsEachWidgetFromTheService()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?user=EMP1004");
        b.Get("homepage.aspx");
        Assert.NotNull(b.Document.QuerySelector("script[src='homepage.js']"));
        Assert.True(b.Has("divHomeWidgets") && b.Has("divPendingList") && b.Has("divAlerts"));
        var w = RunHomePage(b);
        // HomePageInit lays out the topics (and the weekly attendance, d20); each is filled by its method.
        Assert.Contains("Kavya Menon", w["d1"]);
        Assert.Contains("Work Anniversary", w["d2"]);
        // Suresh's full present days of this month (93_ot.sql), each a whole day.
        long present = (long)site.Scalar("HRDB", "SELECT COUNT(*) FROM AttenDaily WHERE emp_code = 1004 AND DAType1 = 'P' AND DAType2 IN ('P', '---') AND strftime('%Y-%m', Dt) = strftime('%Y-%m', 'now', 'localtime')");
        if (present > 0) Assert.Contains("P (" + present + ".0)", w["d3"]);
        Assert.Contains("/ 9.00 hrs", w["d20"]);   // his general shift, 09:00 to 18:00
        Assert.Contains("Well begun is half done.", w["d6"]);
        Assert.Contains("Annual Day", w["d7"]);
        Assert.Equal("<img class='galleryPhoto' src='UserData/PhotoGallery/AnnualDay.jpg' />", w["d8"]);
        Assert.Contains("Idli and sambar", w["d10"]);
        Assert.Contains("Sales Executive", w["d11"]);
        Assert.Contains("Leave Application", w["divPendingList"]);
        Assert.Contains("Collect your new ID card from HR", w["divAlerts"]);
        Assert.DoesNotContain("d4", w.Keys);

        // The links the service's HTML holds: the next day's meals, the previous month, closing an alert.
        try
        {
            w = RunHomePage(b, "NextDayMeals('next'); showCalendar('prev'); RemoveNotiRow('notiRow0', 'notiBull0', 'notiRem0', 'notiClose0', 'notiid0')");
            Assert.Contains(DateTime.Today.AddDays(1).ToString("dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture), w["d10"]);
            Assert.Contains("<p>" + DateTime.Today.AddMonths(-1).ToString("MMM", System.Globalization.CultureInfo.InvariantCulture) + "</p>", w["d3"]);
            Assert.Equal("notiRow0", w["removed"]);
            Assert.Equal(1L, site.Scalar("HRDB", "SELECT IsViewed FROM EmpAlerts WHERE noteid = 2"));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE EmpAlerts SET IsViewed = 0 WHERE noteid = 2");
        }
    }

    [Fact]
    public void PendingListCountsThisAndLastMonthAndTheLayoutMethodsAnswer()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=manager");
        using var http = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }) { BaseAddress = new Uri(b.Url, "/") };
        string Call(string method) => http.PostAsync("SpnStarService.asmx/" + method, new StringContent("{}", Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result;
        // Anita's two pending leaves: one of this month (sub), one of last month (sup).
        var pending = System.Text.Json.JsonDocument.Parse(Call("FillPendingList")).RootElement.GetProperty("d").GetString();
        Assert.Contains("<span>2</span><sub style='font-size:9px;color:#236cc5'>1</sub><sup style='font-size:9px;color:green'>1</sup>", pending);
        Assert.Contains("<Img src='/images/leave1.png'", pending);   // its icon, at the site's address
        // The topics laid out by rows (HomePageTopic's places).
        var table = System.Text.Json.JsonDocument.Parse(Call("HomePageInit1")).RootElement.GetProperty("d").GetString();
        Assert.Contains("<tr id=row1><td  Style='width:300px; height:250px;", table);
        Assert.Contains("id=headd7 >News</td>", table);
    }
}
