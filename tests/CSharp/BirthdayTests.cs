using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Text.RegularExpressions;
using Site;
using Xunit;

[Collection("site")]
public class BirthdayTests
{
    readonly SiteFixture site;
    public BirthdayTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00_BodyContentPlaceHolder_";

    Browser Open(string who, string page)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get(page);
    }

    // Kavya's birthday and 5th work anniversary are today, Arjun's birthday in 3 days (window 3 before, 7 after); Neha works in another branch.
    [Fact]
    public void EmployeeSeesOwnBranchBirthdaysAndFiltersAnniversaries()
    {
        var b = Open("employee", "BirthdayList.aspx");
        Assert.Equal("Birthdays", b.Text(P + "lblTopHeader"));
        var list = b.Document.Body.TextContent;
        Assert.Contains("Kavya Menon", list);
        var d = DateTime.Today.AddDays(3);
        Assert.Contains("Birthday : " + d.ToString("MMM") + "-" + d.Day, list);
        Assert.DoesNotContain("Neha Joshi", list);
        Assert.Equal(Regex.Matches(b.Html, "<div\\b").Count, Regex.Matches(b.Html, "</div>").Count);

        b.Post(new Dictionary<string, string> { ["ctl00$BodyContentPlaceHolder$drpFilter"] = "A" }, eventTarget: "ctl00$BodyContentPlaceHolder$drpFilter");
        Assert.Contains("Kavya Menon", b.Html);
        Assert.DoesNotContain("'date'>Birthday", b.Html);
        Assert.Contains("'date'>Anniversary", b.Html);
    }

    [Fact]
    public void HrSeesEveryBranch()
    {
        Assert.Contains("Neha Joshi", Open("hr", "BirthdayList.aspx").Html);
    }

    // Only anniversaries of the configured years (1,5,10) today: Kavya's 5th, not Arjun's 2nd. On 29 February no one completes 1, 5 or 10 years
    // (Kavya joined on the 28th five years back).
    [Fact]
    public void WorkAnniversariesOfConfiguredYearsToday()
    {
        var b = Open("employee", "WorkAnniversaryList.aspx");
        Assert.Equal("Work Anniversaries", b.Text(P + "lblTopHeader"));
        if (DateTime.Today is { Month: 2, Day: 29 }) Assert.DoesNotContain("Kavya Menon", b.Html);
        else Assert.Contains("Kavya Menon", b.Html);
        Assert.DoesNotContain("Arjun Patel", b.Html);
        // The list's divs pair up; years set apart by semicolons, which the list cannot read, show its failure in its place.
        Assert.Equal(Regex.Matches(b.Html, "<div\\b").Count, Regex.Matches(b.Html, "</div>").Count);
        site.Scalar("HRDB", "UPDATE WebUserSetup SET WorkAnvYears = '1;5;10'");
        try { Assert.Contains("Cannot interpret token ';'", Open("employee", "WorkAnniversaryList.aspx").Document.QuerySelector(".container h3.subHeader")?.TextContent); }
        finally { site.Scalar("HRDB", "UPDATE WebUserSetup SET WorkAnvYears = '1,5,10'"); }
    }

    // Notifications not allowed (a browser's default): the page's script prompts with swal, which a script the page links (the master's SweetAlert) defines, run in node.
    [Fact]
    public void WorkAnniversaryListLinksTheSweetAlertItsPromptCalls()
    {
        var b = Open("employee", "WorkAnniversaryList.aspx");
        Assert.Contains("swal({", b.Html);
        var node = Process.Start(new ProcessStartInfo("node") { RedirectStandardInput = true, RedirectStandardOutput = true });
        node.StandardInput.Write("global.window = global; global.document = {};" + string.Concat(b.Document.QuerySelectorAll("script[src]").Select(s =>
            "try { (0, eval)(" + System.Text.Json.JsonSerializer.Serialize(site.NewBrowser().Get(s.GetAttribute("src")).Html) + "); } catch (e) {}\n")) + "process.stdout.write(typeof swal); process.exit();");
        node.StandardInput.Close();
        Assert.Equal("function", node.StandardOutput.ReadToEnd());
        Assert.Contains(".sweet-alert", site.NewBrowser().Get(b.Document.QuerySelector("link[href$='sweetalert.css']").GetAttribute("href")).Html);
    }
}
