/*
 * Drives the travel desk pages as employee 1004 and approver 1005 through the shared site,
 * checking both the returned HTML and the rows written to HRDB. Each test opens a fresh Browser
 * whose session is set by a TestSession.aspx call in As. Forms are posted by field names built
 * from F, and elements are read by ids built from P. Apply submits a new request and LastRequest
 * reads the highest request id, so pairing them assumes no other request is inserted in between.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Site;
using Xunit;

/// <summary>
/// Classes in the "site" collection share one SiteFixture, so these tests run one at a time against
/// the same running site and database files.
/// </summary>
[Collection("site")]
public class TravelTests
{
    readonly SiteFixture site;
    public TravelTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// P is the rendered id prefix (underscores) used with Text and Has; F is the posted name
    /// prefix (dollar signs) used as Post dictionary keys and button names.
    /// </summary>
    const string P = "ctl00_BodyContentPlaceHolder_", F = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// Query-string values are passed as Base64 of their UTF-8 bytes with the trailing '=' padding
    /// cut off.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=');
    /// <summary>
    /// Formats today plus n days as dd-MMM-yy in the invariant culture, the date format the tour
    /// form's validation message asks for; a negative n gives a past date.
    /// </summary>
    static string Day(int n) => DateTime.Today.AddDays(n).ToString("dd-MMM-yy", CultureInfo.InvariantCulture);

    // Suresh Rao (1004, approver Meera Iyer 1005) or Meera herself.
    Browser As(string who)
    {
        var b = site.NewBrowser();
        // Only code 1005 gets the manager session; any other code gets an employee session with
        // EmpTCode "EMP" plus the code.
        b.Get(who == "1005" ? "TestSession.aspx?as=manager&set=EmpCode:1005,EmpTCode:MGR1005" : "TestSession.aspx?as=employee&set=EmpCode:" + who + ",EmpTCode:EMP" + who);
        return b;
    }

    // Suresh's new request form with category Business chosen, then the fields (journey today) and Submit.
    Browser Apply(Dictionary<string, string> extra = null)
    {
        var b = As("1004").Get("TravelDesk/TREntry.aspx?cl=" + Enc("Add"));
        // The category goes first as its own event postback, so the second post is built from the
        // page the server re-renders for that category.
        b.Post(new Dictionary<string, string> { [F + "drpTCategory"] = "1" }, eventTarget: F + "drpTCategory");
        var f = new Dictionary<string, string> { [F + "drpTMode"] = "1", [F + "ddlTravelType"] = "1", [F + "ddlFromCity"] = "2", [F + "ddlCity"] = "1", [F + "txtTPurpose"] = "Client meeting", [F + "txtTLocation"] = "Pune" };
        // Entries in extra replace the defaults by key, so a test changes one field to trigger one
        // validation message.
        foreach (var e in extra ?? new()) f[e.Key] = e.Value;
        return b.Post(f, button: F + "btnSave");
    }

    // The posted name of a list row's control.
    static string Row(Browser b, string id, int row) => b.Document.QuerySelectorAll("input[id*=" + id + "]")[row].GetAttribute("name");

    int LastRequest() => Convert.ToInt32(site.Scalar("HRDB", "SELECT MAX(TravelReqId) FROM TravelReq"));

    [Fact]
    public void EmployeeSubmitsTravelRequestIntoWorkflow()
    {
        var b = Apply();
        Assert.EndsWith("/EmpReqHome.aspx", b.Url.AbsolutePath);
        int id = LastRequest();
        Assert.Equal("I", site.Scalar("HRDB", "SELECT AppStatus FROM TravelReq WHERE TravelReqId = $id AND Emp_code = 1004 AND TravelPurpose = 'Client meeting'", ("$id", id)));
        // The submit step (Action_ID 0) of workflow module 7 stores the approver list with commas
        // on both sides of the code.
        Assert.Equal(",1005,", site.Scalar("HRDB", "SELECT AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 7 AND App_ID = $id AND Action_ID = 0", ("$id", id)));
    }

    [Fact]
    public void EntryRulesRefuseSameCityPastStartAndJourneyOutsideTour()
    {
        // From city "1" is the same as the default To city, ddlCity "1".
        Assert.Equal("* From City and To City can not be same", Apply(new() { [F + "ddlFromCity"] = "1" }).Text(P + "lblErrMsg"));
        Assert.StartsWith("You can not add Journey Start date before", Apply(new() { [F + "txtFromDt"] = Day(-10) }).Text(P + "lblErrMsg"));
        // Picks tour 1 while the journey keeps its default dates, which fall outside that tour's
        // period.
        Assert.StartsWith("* Journey dates should be within the tour period", Apply(new() { [F + "ddlTourCode"] = "1" }).Text(P + "lblErrMsg"));
    }

    [Fact]
    public void EmployeeViewsRequestReadOnly()
    {
        // Request 1701 exists before the tests run and belongs to 1004. Its owner sees it disabled
        // with no Save button but with the attachment delete image.
        var b = As("1004").Get("TravelDesk/TREntry.aspx?trid=" + Enc("1701"));
        Assert.Equal("View Details", b.Text(P + "lblHeader"));
        Assert.Equal("Request ID - 1701", b.Text(P + "lblTravelID"));
        Assert.Equal("Vendor audit", b.Document.GetElementById(P + "txtTPurpose").GetAttribute("value"));
        Assert.True(b.Document.GetElementById(P + "txtTPurpose").HasAttribute("disabled"));
        Assert.False(b.Has(P + "btnSave"));
        Assert.True(b.Has(P + "imgDelFile"));
    }

    // The postback target of the list row whose hidden or label field holds the request id.
    static string SelectLink(Browser b, string field, int id) => b.Document.QuerySelectorAll("[id*=" + field + "]")
        .First(e => (e.GetAttribute("value") ?? e.TextContent) == id.ToString()).Closest("div").QuerySelector("a[id*=lnkSelect]").GetAttribute("href").Split('\'')[1];

    [Fact]
    public void EmployeeListsHisRequestsByStatusAndOpensOne()
    {
        Apply();
        int id = LastRequest();
        // Wrapping the id in '>' and '<' matches it only as a whole element text, not as part of a
        // longer number.
        Assert.DoesNotContain(">" + id + "<", As("1004").Get("TravelDesk/TRList.aspx?rp=" + Enc("Approved")).Html);
        var b = As("1004").Get("TravelDesk/TRList.aspx?rp=" + Enc("In Process"));
        Assert.Equal("Recent Applications", b.Text(P + "lblHeader"));
        Assert.Contains("Purpose: Client meeting", b.Html);
        // The link's href holds a single-quoted postback target, which is posted back as
        // __EVENTTARGET.
        b.Post(eventTarget: SelectLink(b, "lblTReqID", id));
        Assert.EndsWith("/TravelDesk/TREntry.aspx", b.Url.AbsolutePath);
        Assert.Equal("Request ID - " + id, b.Text(P + "lblTravelID"));
    }

    [Fact]
    public void ApproverListsFilterByStatusAndOpenARequest()
    {
        Apply();
        int id = LastRequest();
        // The approver list keeps request ids in hidden inputs, so the id is searched as a value
        // attribute.
        Assert.DoesNotContain("value=\"" + id + "\"", As("1005").Get("TravelDesk/TRApproveList.aspx?rp=" + Enc("Approved Applications")).Html);
        var b = As("1005").Get("TravelDesk/TRApproveList.aspx?rp=" + Enc("Recent Applications"));
        b.Post(eventTarget: SelectLink(b, "hdnTravelReqId", id));
        Assert.EndsWith("/TravelDesk/TREntry.aspx", b.Url.AbsolutePath);
        Assert.Equal("Request ID - " + id, b.Text(P + "lblTravelID"));
        Assert.True(b.Has(P + "cboStatus"));
    }

    [Fact]
    public void ApproverApprovesFromEntryFormRemarkNeededToReject()
    {
        var b = As("1005").Get("TravelDesk/TREntry.aspx?clfrm=" + Enc("HOD") + "&req=" + Enc("I") + "&trid=" + Enc("1701"));
        Assert.False(b.Has(P + "imgDelFile"));
        // ReqTime is read before saving so the last assert can show that approving leaves ReqTime
        // and Attachment unchanged.
        object reqTime = site.Scalar("HRDB", "SELECT ReqTime FROM TravelReq WHERE TravelReqId = 1701");
        Assert.Equal("* Remark can not be blank for rejected item.", b.Post(new Dictionary<string, string> { [F + "cboStatus"] = "R" }, button: F + "btnSave").Text(P + "lblErrMsg"));
        b.Post(new Dictionary<string, string> { [F + "cboStatus"] = "A", [F + "txtAprRemark"] = "Go ahead" }, button: F + "btnSave");
        Assert.EndsWith("/HodReqHome.aspx", b.Url.AbsolutePath);
        Assert.Equal("A", site.Scalar("HRDB", "SELECT AppStatus FROM TravelReq WHERE TravelReqId = 1701"));
        // Integer columns come back from Sqlite as long, hence 2L.
        Assert.Equal(2L, site.Scalar("HRDB", "SELECT Action_ID FROM WorkFlow_Log WHERE WorkModule_ID = 7 AND App_ID = 1701"));
        Assert.Equal(("itinerary1701.pdf", reqTime), (site.Scalar("HRDB", "SELECT Attachment FROM TravelReq WHERE TravelReqId = 1701"), site.Scalar("HRDB", "SELECT ReqTime FROM TravelReq WHERE TravelReqId = 1701")));
    }

    [Fact]
    public void ApproverListRejectsTickedRequest()
    {
        Apply();
        int id = LastRequest();
        var b = As("1005").Get("TravelDesk/TRApproveList.aspx?rp=" + Enc("Recent Applications"));
        Assert.Equal("* Please select a record", b.Post(button: F + "btnSave").Text(P + "lblErrMsg"));
        // Scans the hidden id inputs until one holds the new id; if the id were not listed, the
        // indexer would run past the end and throw.
        int row = 0;
        while (b.Document.QuerySelectorAll("input[id*=hdnTravelReqId]")[row].GetAttribute("value") != id.ToString()) row++;
        b.Post(new Dictionary<string, string> { [Row(b, "chkItem", row)] = "on", [F + "drpAppStatus"] = "R", [F + "txtRemark"] = "Not now" }, button: F + "btnSave");
        Assert.EndsWith("/HodReqHome.aspx", b.Url.AbsolutePath);
        Assert.Equal("R", site.Scalar("HRDB", "SELECT AppStatus FROM TravelReq WHERE TravelReqId = $id", ("$id", id)));
        // The rejection is stored on the workflow row with Action_ID 3.
        Assert.Equal("Not now", site.Scalar("HRDB", "SELECT Feedback_Apr FROM WorkFlow_Log WHERE WorkModule_ID = 7 AND App_ID = $id AND Action_ID = 3", ("$id", id)));
    }

    [Fact]
    public void EmployeeAddsEditsAndDeletesTours()
    {
        var b = As("1001").Get("TravelDesk/TourMaster.aspx");
        b.Post(button: F + "btnAddTour");
        // 31 February is no real date, so the From date is refused.
        Assert.Equal("* From Date should be in dd-MMM-yy format.", b.Post(new Dictionary<string, string> { [F + "txtFromDt"] = "31-Feb-27", [F + "txtToDt"] = Day(33) }, button: F + "btnSave").Text(P + "lblErrMsg"));
        Assert.StartsWith("* Tour From date and To date can not be same", b.Post(new Dictionary<string, string> { [F + "txtFromDt"] = Day(30), [F + "txtToDt"] = Day(30) }, button: F + "btnSave").Text(P + "lblErrMsg"));
        // The From date stays Day(30), carried over from the refused page's current field values,
        // and only To and Remark are posted.
        b.Post(new Dictionary<string, string> { [F + "txtToDt"] = Day(33), [F + "txtRemark"] = "Expo" }, button: F + "btnSave");
        // The regex takes the first single-quoted part of the view-detail link's href as the
        // postback target.
        b.Post(eventTarget: System.Text.RegularExpressions.Regex.Match(b.Document.QuerySelector("a[id*=lnkViewDetail]").GetAttribute("href"), @"'([^']+)'").Groups[1].Value);
        Assert.StartsWith("Tour Code: TC", b.Text(P + "lblTourCodeCaption"));
        b.Post(new Dictionary<string, string> { [F + "txtRemark"] = "Expo visit" }, button: F + "btnSave");
        // The query has no other filter, so it relies on 1001 having exactly one tour.
        Assert.Equal("Expo visit", site.Scalar("HRDB", "SELECT Remark FROM TourMaster WHERE emp_code = 1001"));
        b.Post(button: F + "btnAddTour");
        // Days 31 to 35 overlap the saved tour of days 30 to 33.
        Assert.Equal("* Tour is already exist for selected period.", b.Post(new Dictionary<string, string> { [F + "txtFromDt"] = Day(31), [F + "txtToDt"] = Day(35) }, button: F + "btnSave").Text(P + "lblErrMsg"));
        // Cancel is posted before the argument dictionary is built, so Row reads the list page
        // that Cancel returned.
        b.Post(button: F + "btnCancel").Post(new Dictionary<string, string> { [Row(b, "chkItem", 0)] = "on" }, button: F + "btnDelete");
        Assert.Equal("Details not found.", b.Text(P + "lblMsg"));
    }

    [Fact]
    public void TourUsedByRequestIsNotDeleted()
    {
        var b = As("1004").Get("TravelDesk/TourMaster.aspx");
        // 1004's first tour is referenced by an existing request, so deleting it is refused.
        b.Post(new Dictionary<string, string> { [Row(b, "chkItem", 0)] = "on" }, button: F + "btnDelete");
        Assert.Equal("Record can not be deleted, it referenced by another entry.", b.Text(P + "lblErrMsg"));
    }
}
