/*
 * Checks the approver's module home, HodReqHome.aspx, where the encoded cl value picks the module.
 * The page's header, nav links, five hidden count fields and the script that writes the counts
 * into badges are read back. Open logs in a sample user and loads the page; Href and Counts read
 * links and hidden counts by element id.
 */
using System;
using System.Linq;
using System.Text;
using Site;
using Xunit;

[Collection("site")]
public class HodReqHomeTests
{
    readonly SiteFixture site;
    public HodReqHomeTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00_BodyContentPlaceHolder_";

    /// <summary>
    /// Base64url without padding, used to build the cl, rp and callfrom values.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

    // The approver's module home (cl = EncodeData(module)) for a sample user.
    Browser Open(string who, string query)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get("HodReqHome.aspx" + query);
    }

    /// <summary>
    /// Returns null when the element does not exist.
    /// </summary>
    static string Href(Browser b, string id) => b.Document.GetElementById(P + id)?.GetAttribute("href");

    // The counts the page keeps: in process, approved, rejected, lapsed, extra.
    static int[] Counts(Browser b) => new[] { "Recent", "Approved", "Rejected", "Lapsed", "Extra" }
        .Select(k => int.Parse(b.Document.GetElementById(P + "hdn" + k + "Count").GetAttribute("value"))).ToArray();

    [Fact]
    public void LeaveHomeLinksTheApproverListsWithCounts()
    {
        var b = Open("manager", "?cl=" + Enc("leave"));
        Assert.Equal("Leave", b.Text(P + "lblHeader"));
        // Each list link carries the list name, encoded the same way, as rp.
        Assert.Equal("/Leave/ApproveList.aspx?rp=" + Enc("Recent Applications"), Href(b, "navRecent"));
        Assert.Equal("/Leave/ApproveList.aspx?rp=" + Enc("Approved Applications"), Href(b, "navApproved"));
        Assert.Equal("/Leave/ApproveList.aspx?rp=" + Enc("Rejected Applications"), Href(b, "navRejected"));
        Assert.Equal("/Leave/ApproveList.aspx?rp=" + Enc("Lapsed Applications"), Href(b, "navLapsed"));
        // The leave home has no extra panel, and its fifth count is 0.
        Assert.False(b.Has(P + "pnlExtra"));
        Assert.Equal(new[] { 2, 1, 1, 1, 0 }, Counts(b));
        // The page script highlights the icon and writes each count into its span in parentheses.
        Assert.Contains("$('I').addClass('iconMenuBlue');  $('#spnRecentCount').text('(2)'); $('#spnApprovedCount').text('(1)'); $('#spnRejectedCount').text('(1)'); $('#spnLapsedCount').text('(1)');", b.Html);
    }

    [Fact]
    public void EachModuleCountsItsOwnApplications()
    {
        // Substitute requests count by the substitute's AltStatus, shift changes apart from swipes, training from the workflow's totals.
        foreach (var (module, header, counts) in new[] {
            ("od", "Outdoor Duty", new[] { 1, 1, 0, 0, 0 }), ("coplus", "CO+", new[] { 1, 0, 0, 0, 0 }),
            ("Substitute", "Substitute Approver", new[] { 1, 0, 1, 0, 0 }), ("swipe", "Swipe", new[] { 1, 0, 1, 0, 0 }),
            ("ApproveShift", "Approve Shift Change", new[] { 1, 0, 0, 0, 0 }), ("ShortTime", "Short Time Off", new[] { 1, 1, 0, 0, 0 }),
            ("OT", "OT Approval", new[] { 1, 0, 0, 0, 0 }), ("training", "Training", new[] { 1, 1, 0, 0, 0 }),
            ("travel", "Travel Request", new[] { 1, 0, 0, 0, 0 }), ("expense", "Expense", new[] { 1, 1, 0, 0, 0 }) })
        {
            // Each module's header and five counts are checked in turn.
            var b = Open("manager", "?cl=" + Enc(module));
            Assert.Equal(header, b.Text(P + "lblHeader"));
            Assert.Equal(counts, Counts(b));
        }
    }

    [Fact]
    public void AttendanceShowsFiveWeeksOfPendingMarks()
    {
        var b = Open("manager", "?cl=" + Enc("attendance"));
        Assert.True(b.Has(P + "pnlExtra"));
        // Sunday of the current week, since DayOfWeek counts from Sunday = 0. On a Wednesday this
        // subtracts 3.
        var start = DateTime.Today.AddDays(-(int)DateTime.Today.DayOfWeek);
        var labels = new[] { "lblRecApp", "lblApprApp", "lblRejApp", "lblLapApp", "lblExtraLink" };
        for (int w = 0; w < 5; w++)
        {
            // Week w runs from start − 7w to start − 7w + 6, so the labels go from the current
            // week back through four earlier weeks.
            string from = start.AddDays(-7 * w).ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture), to = start.AddDays(-7 * w + 6).ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture);
            Assert.Equal("(" + from + "-" + to + ")", b.Text(P + labels[w]));
        }
        // The recent link opens mobile approval for the current week, with both dates encoded and
        // Callfrom left empty.
        Assert.Equal("/Atten/MobileIOApproval.aspx?frmdt=" + Enc(start.ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture)) + "&Todt=" + Enc(start.AddDays(6).ToString("dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture)) + "&Callfrom=", Href(b, "navRecent"));
        Assert.Equal(new[] { 1, 1, 1, 0, 0 }, Counts(b));

        // Called from HR: every approver's marks, and the caller in the header.
        b = Open("manager", "?cl=" + Enc("attendance") + "&callfrom=" + Enc("HR"));
        // Passing callfrom=HR adds " - HR" to the header and carries the caller into the links.
        Assert.Equal("Approve Mobile In/out Swipe - HR", b.Text(P + "lblHeader"));
        Assert.EndsWith("&Callfrom=" + Enc("HR"), Href(b, "navExtra"));
        // Counting every approver's marks raises the in-process count from 1 to 2.
        Assert.Equal(new[] { 2, 1, 1, 0, 0 }, Counts(b));
    }

    [Fact]
    public void NoCountsWithoutApplicationsAndNoLinksWithoutModule()
    {
        // The employee has nothing to approve, so all counts are 0 and no script writes them into
        // spans.
        var b = Open("employee", "?cl=" + Enc("leave"));
        Assert.Equal(new[] { 0, 0, 0, 0, 0 }, Counts(b));
        Assert.DoesNotContain("spnRecentCount').text", b.Html);
        // Without cl no module is chosen: the links stay "#", the header is empty and no icon
        // class is added.
        b = Open("manager", "");
        Assert.Equal("#", Href(b, "navRecent"));
        Assert.Equal("", b.Text(P + "lblHeader"));
        Assert.DoesNotContain("addClass", b.Html);
        // Without a session: Session Expired.
        Assert.Contains("Session Expired", site.NewBrowser().Get("HodReqHome.aspx").Html);
    }
}
