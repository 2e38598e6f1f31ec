/*
 * Reads the self-service holiday grid as different sample users and checks its rows, dates and
 * passed marking. Rows signs in, loads the page with an optional query and turns each grid row
 * after the header into a tuple. The manager-desk and menu-right tests change shared tables and
 * restore them in finally.
 */
using System;
using System.Linq;
using Site;
using Xunit;

[Collection("site")]
public class HolidayListTests
{
    readonly SiteFixture site;
    public HolidayListTests(SiteFixture site) { this.site = site; }

    // The grid's rows: date, weekday, remarks, and whether the row is marked as passed.
    (string Date, string Day, string Remarks, bool Passed)[] Rows(string who, string query = "")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        var page = b.Get("SelfService/HolidayList.aspx" + query);
        // Skips the header row. Each remaining row needs at least three cells, and it counts as
        // passed when its inline style mentions LightYellow.
        return page.Document.QuerySelectorAll("#ctl00_BodyContentPlaceHolder_GridView1 tr").Skip(1)
            .Select(r => r.QuerySelectorAll("td").Select(c => c.TextContent.Trim()).ToArray() is var c
                ? (c[0], c[1], c[2], (r.GetAttribute("style") ?? "").Contains("LightYellow")) : default).ToArray();
    }

    /// <summary>
    /// Uses the same dd-MMM-yy form the grid shows; Day(-10), for example, is ten days ago.
    /// </summary>
    static string Day(int offset) => DateTime.Today.AddDays(offset).ToString("dd-MMM-yy");

    [Fact]
    public void EmployeeSeesBranchHolidaysWithPassedOnesMarked()
    {
        var rows = Rows("employee");
        Assert.Equal(new[] { "Annual Day", "Mumbai Local Festival", "Foundation Day", "Harvest Festival" }, rows.Select(r => r.Remarks));
        Assert.Equal(new[] { Day(-60), Day(-10), Day(20), Day(45) }, rows.Select(r => r.Date));
        Assert.Equal(DateTime.Today.AddDays(20).DayOfWeek.ToString(), rows[2].Day);
        Assert.Equal(new[] { true, true, false, false }, rows.Select(r => r.Passed));
    }

    [Fact]
    public void ManagerDeskShowsTheGivenEmployeesList()
    {
        // Moves employee 1001 to the DEL branch so that its holiday list differs from the
        // manager's own.
        site.Scalar("HRDB", "UPDATE empinfo SET br_code = 'DEL' WHERE emp_code = 1001");
        try
        {
            Assert.Equal(new[] { "Annual Day", "Foundation Day", "Delhi Branch Day" }, Rows("manager", "?MgrDesk=MTAwMQ").Select(r => r.Remarks)); // EncodeData("1001")
            Assert.Contains("Mumbai Local Festival", Rows("manager").Select(r => r.Remarks));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE empinfo SET br_code = 'MUM' WHERE emp_code = 1001");
        }
    }

    [Fact]
    public void NoListWithoutTheMenuRight()
    {
        site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '3' WHERE MenuId = 1");
        try
        {
            Assert.Empty(Rows("employee"));
            // With the menu limited to group 3, the employee gets no rows while the hr user still
            // sees all four.
            Assert.Equal(4, Rows("hr").Length);
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = '1' WHERE MenuId = 1");
        }
    }
}
