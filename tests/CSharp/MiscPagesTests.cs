/*
 * Drives three self-service pages through a scripted browser that TestSession.aspx signs in: the
 * loan report with its per-loan ledger, the virtual ID card, and a substitute's answer to a
 * colleague's leave request. Each test opens its own browser, so no session carries over between
 * tests. Assertions read rendered element text, and for the leave answer they also read the HRDB
 * row that the save writes. Postbacks are raised by naming a control, under the content
 * placeholder prefix, as the event target.
 */
using System.Collections.Generic;
using System.Linq;
using Site;
using Xunit;

[Collection("site")]
public class MiscPagesTests
{
    readonly SiteFixture site;
    public MiscPagesTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// Posted field names and event targets use this $-separated path, while element ids use the
    /// same path with underscores, as the asserted ids show.
    /// </summary>
    const string P = "ctl00$BodyContentPlaceHolder$";

    [Fact]
    public void EmployeeSeesLoanSummaryAndSelectedLoansLedgerWithTotal()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        var page = b.Get("SelfService/LoanReport.aspx");
        Assert.Contains("Vehicle Loan", page.Text("ctl00_BodyContentPlaceHolder_GridView1"));
        Assert.Contains("50000.00", page.Text("ctl00_BodyContentPlaceHolder_GridView1"));
        // Select$0 is the grid's select command for row 0. The ledger's first row is skipped as
        // its header, which leaves three entries plus the total row.
        var rows = b.Post(eventTarget: P + "GridView1", eventArgument: "Select$0").Document
            .QuerySelectorAll("#ctl00_BodyContentPlaceHolder_GridView2 > tbody > tr").Skip(1).Select(r => r.TextContent).ToArray();
        Assert.Equal(4, rows.Length);
        Assert.Contains("June instalment", rows[2]);
        Assert.Contains("Total", rows[3]);
        Assert.Contains("10000.00", rows[3]); // repaid
    }

    [Fact]
    public void EmployeeSeesVirtualIdCardWithQrCode()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        var page = b.Get("VirtualIdCard.aspx");
        Assert.Equal("EMP1001", page.Text("ctl00_BodyContentPlaceHolder_lblEmpCode"));
        Assert.Contains("Blood GroupB+", page.Html.Replace("</div><div class='cInfoData'>", ""));
        Assert.Contains("12 Park Street Fort  Mumbai 400001", page.Html);
        Assert.Contains("data:image/png;base64,", page.Html);
        Assert.Contains("Gender</div><div class='cInfoData'>Male", page.Html);
        string logo = page.Document.GetElementById("ctl00_BodyContentPlaceHolder_imgLogo").GetAttribute("src");
        // The logo's src is resolved against the page URL and fetched with a separate client that
        // holds none of the browser's cookies, so the image must be reachable without the session.
        Assert.Equal(System.Net.HttpStatusCode.OK, new System.Net.Http.HttpClient().GetAsync(new System.Uri(page.Url, logo)).Result.StatusCode);
    }

    [Fact]
    public void SubstituteAgreesToStandInForColleaguesLeave()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=manager&set=EmpCode:1006");
        var list = b.Get("Leave/TeamMemberAppr.aspx?rp=SW4gUHJvY2Vzcw"); // EncodeData("In Process")
        Assert.Equal("9351", list.Text("ctl00_BodyContentPlaceHolder_ListView1_ctl01_lblTransNo_0"));
        Assert.Contains("Leave Type : CL", list.Html); // the leave's name, not the application's kind
        var detail = b.Post(eventTarget: P + "ListView1$ctl01$lnkViewDetail");
        Assert.Contains("Family function", detail.Text("ctl00_BodyContentPlaceHolder_lblRemark"));
        // The page's startup call (ShowArrow1, MasterPg.js) leaves the box one arrow, as hdnShowHide says.
        string startup = System.Text.RegularExpressions.Regex.Match(detail.Html, @"ShowArrow\w*\(\)").Value;
        string showHide = detail.Document.GetElementById("ctl00_BodyContentPlaceHolder_hdnShowHide").GetAttribute("value");
        // "|none" means the down arrow's display is left empty and the up arrow is hidden.
        Assert.Equal("|none", site.Node("{imgDownArrow:{style:{}},imgUparrow:{style:{}},hdnShowHide:{value:'" + showHide + "'}}",
            startup + ";process.stdout.write(els.imgDownArrow.style.display+'|'+els.imgUparrow.style.display)"));
        // Ticking the agree box is its own postback. The remark and the save then go out with the
        // page state that this postback returned.
        b.Post(new Dictionary<string, string> { [P + "chkAgree_DisAgree"] = "on" }, eventTarget: P + "chkAgree_DisAgree");
        var saved = b.Post(new Dictionary<string, string> { [P + "txtApprRemark"] = "Will cover" }, button: P + "btnSave");
        Assert.Equal("", saved.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
        // ?.ToString() turns the column value into text. A missing row stays null and fails the
        // comparison.
        Assert.Equal("2", site.Scalar("HRDB", "SELECT AltStatus FROM LeaveApp WHERE TransNo = 9351")?.ToString());
        Assert.Equal("Will cover", site.Scalar("HRDB", "SELECT AltRemark FROM LeaveApp WHERE TransNo = 9351"));
        // He lands on his In Process list again, where the answered request no longer waits.
        Assert.Equal("In Process", saved.Text("ctl00_BodyContentPlaceHolder_lblHeader"));
        Assert.DoesNotContain("9351", saved.Document.QuerySelectorAll("[id*=lblTransNo]").Select(e => e.TextContent.Trim()));
    }
}
