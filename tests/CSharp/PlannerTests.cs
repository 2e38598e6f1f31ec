/*
 * Checks the team day planner: which members a viewer sees, which icon and tooltip mark each
 * member's day, and how the shown day moves with the previous and next buttons. Open signs a fresh
 * browser in as a role with an employee-code override. Cells scrapes each member row into name,
 * title, class and icon HTML so tests can compare those fields. As the date label checks show,
 * btnNextMonth and btnPrevMonth step one day at a time.
 */
using System;
using System.Linq;
using AngleSharp.Html.Dom;
using Site;
using Xunit;

[Collection("site")]
public class PlannerTests
{
    readonly SiteFixture site;
    public PlannerTests(SiteFixture site) { this.site = site; }
    const string P = "ctl00$BodyContentPlaceHolder$";

    Browser Open(string who, string emp)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who + "&set=EmpCode:" + emp);
        return b.Get("ViewPlannerReport.aspx");
    }

    // The day cell of each member shown: name -> (title, class, icon html).
    static (string Name, string Title, string Class, string Icon)[] Cells(Browser b) =>
        b.Document.QuerySelectorAll("#tbEmployeeDays tr").Where(r => r.QuerySelector("td.u_name") != null)
            .Select(r => (r.QuerySelector(".topheader-email").TextContent.Trim(), r.Children[1].GetAttribute("title"), r.Children[1].GetAttribute("class") ?? "", r.Children[1].InnerHtml)).ToArray();

    [Fact]
    public void HomePageLinksToTheTeamDayOfPublicMembersAndSelf()
    {
        var hr = site.NewBrowser();
        hr.Get("TestSession.aspx?as=hr");
        Assert.Contains("ViewPlannerReport.aspx", hr.Get("homepage.aspx").Html);
        // The hr role has no team, so the page shows this message instead of a grid.
        Assert.Equal("No Team is Assigned to you.", hr.Get("ViewPlannerReport.aspx").Text("ctl00_BodyContentPlaceHolder_lblMsg"));
        var b = Open("manager", "1005");
        Assert.Equal("Stores Team", b.Document.QuerySelector("select option[selected]").TextContent);
        Assert.Contains("Total Count : 2", b.Html);
        var cells = Cells(b);
        Assert.Equal(new[] { "Meera Iyer", "Vikram Das" }, cells.Select(c => c.Name));
        Assert.Contains("fa-umbrella-beach", cells[1].Icon);
        Assert.EndsWith("Remark: Family visit", cells[1].Title);
        Assert.Equal("clsApplySwipe", cells[0].Class);
    }

    [Fact]
    public void MemberSeesOwnPlannedLeaveAndMovesToTheNextDay()
    {
        var b = Open("employee", "1004");
        var cells = Cells(b);
        Assert.Equal(3, cells.Length);
        Assert.Contains("fa-calendar-plus", cells.Single(c => c.Name == "Suresh Rao").Icon);
        Assert.Equal("", cells[0].Class);
        b.Post(eventTarget: P + "btnNextMonth");
        Assert.Equal(DateTime.Today.AddDays(1).ToString("dd-MMM-yy"), b.Text("ctl00_BodyContentPlaceHolder_lblMonth"));
        var meera = Cells(b).Single(c => c.Name == "Meera Iyer");
        Assert.Contains("fa-running", meera.Icon);
        Assert.EndsWith("Remark: Vendor visit", meera.Title);
    }

    [Fact]
    public void UncheckedCategoryIsNotShown()
    {
        var b = Open("manager", "1006");
        Assert.Contains("fa-umbrella-beach", Cells(b).Single(c => c.Name == "Vikram Das").Icon);
        ((IHtmlInputElement)b.Document.GetElementById("ctl00_BodyContentPlaceHolder_chkActlLeaves")).IsChecked = false;
        b.Post(eventTarget: P + "chkActlLeaves");
        // Once the category is off, no <i element is rendered in that cell.
        Assert.DoesNotContain("<i", Cells(b).Single(c => c.Name == "Vikram Das").Icon);
    }
    // Going back a day at a time: Meera's training yesterday, her absence the day before, the branch holiday ten days ago.
    [Fact]
    public void TrainingAbsenceAndHolidayDaysAreShown()
    {
        var b = Open("manager", "1005");
        (string Title, string Icon) Meera() { var c = Cells(b).Single(x => x.Name == "Meera Iyer"); return (c.Title, c.Icon); }
        b.Post(eventTarget: P + "btnPrevMonth");
        Assert.Contains("fa-user-graduate", Meera().Icon);
        Assert.EndsWith("Remark: Forklift Safety", Meera().Title);
        b.Post(eventTarget: P + "btnPrevMonth");
        Assert.Contains("fa-ban", Meera().Icon);
        // Starts at 2 because two steps back were already taken, so the loop ends ten days before
        // today.
        for (int i = 2; i < 10; i++) b.Post(eventTarget: P + "btnPrevMonth");
        Assert.Equal(DateTime.Today.AddDays(-10).ToString("dd-MMM-yy"), b.Text("ctl00_BodyContentPlaceHolder_lblMonth"));
        // The holiday marks every member's cell, not only one.
        Assert.All(Cells(b), c => Assert.Contains("fa-money-bill-wave", c.Icon));
        Assert.EndsWith("Remark: Mumbai Local Festival", Meera().Title);
    }
}
