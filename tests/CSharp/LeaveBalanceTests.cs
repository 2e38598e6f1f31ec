using System;
using System.Collections.Generic;
using System.Linq;
using Site;
using Xunit;

// SelfService/LeaveBalanceDetail.aspx (088), reached from Quick Info's "Leave Balance" (menu_info 2); balances in 44_leaveapprove.sql.
[Collection("site")]
public class LeaveBalanceTests
{
    readonly SiteFixture site;
    public LeaveBalanceTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00$BodyContentPlaceHolder$";

    // The sample employee's register of the current period, of one leave type or all (""): each row's visible cells.
    string[][] Register(string leaveType)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        var page = b.Get("SelfService/LeaveBalanceDetail.aspx?reqFor=ZW1w");
        // The latest period first: the current one, from six months back to five months on.
        DateTime from = DateTime.Today.AddMonths(-6), to = DateTime.Today.AddMonths(5);
        Assert.Equal($"{from:MMMM , yyyy} - {to:MMMM , yyyy}", page.Document.QuerySelector("select[name$='drpPeriod'] option").TextContent);
        page = page.Post(new Dictionary<string, string> { [P + "drpLeaveType"] = leaveType }, button: P + "btnView");
        return page.Document.QuerySelectorAll("#ctl00_BodyContentPlaceHolder_GridView1 tr").Skip(1)
            .Select(r => r.QuerySelectorAll("td").Select(c => c.TextContent.Trim()).ToArray()).ToArray();
    }

    // A leave's top row: type, opening, consumed, credited, available.
    static string[] Top(string[][] rows, string type) => rows.First(r => r.Length > 6 && r[1] == type) is var r ? new[] { r[1], r[3], r[4], r[5], r[6] } : null;

    [Fact]
    public void EmployeeSeesEachLeavesBalanceAndLedger()
    {
        var rows = Register("");
        Assert.Equal(new[] { "EL", "12.00", "4.00", "0", "8.00" }, Top(rows, "EL"));
        Assert.Equal(new[] { "CL", "6.00", "1.50", "0", "4.50" }, Top(rows, "CL"));
        Assert.Equal(new[] { "SL", "5.00", "0", "0", "5.00" }, Top(rows, "SL"));
        // The CO+ day awaiting Anita (29_hodreqhome.sql, 100 days ago, within the period) is credited while in process.
        Assert.Equal(new[] { "CO / COE", "1.00", "0", "2.00", "3.00" }, Top(rows, "CO / COE"));
        Assert.Equal("Earned Leave", rows.First(r => r.Length > 6 && r[1] == "EL")[2]);
        // The PL ledger: two days taken, the encashment, then the application awaiting Anita.
        var ledger = rows.Where(r => r.Length > 6 && r[1] == "EL").Skip(1).Select(r => r[6] + " " + r[8]).ToArray();
        Assert.Equal(new[] { "11.00 Personal work", "10.00 Personal work", "9.00 [Encashment] Encashed on request", "8.00 Personal work" }, ledger);
    }

    [Fact]
    public void ChoosingALeaveShowsOnlyItsRegister()
    {
        var rows = Register("CL");
        Assert.Equal(new[] { "CL", "6.00", "1.50", "0", "4.50" }, Top(rows, "CL"));
        Assert.DoesNotContain(rows, r => r.Length > 6 && r[1] != "CL");
    }
}
