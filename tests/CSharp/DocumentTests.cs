using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Text.RegularExpressions;
using Site;
using Xunit;

[Collection("site")]
public class DocumentTests
{
    readonly SiteFixture site;
    public DocumentTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00$BodyContentPlaceHolder$";

    Browser Open(string session, string path)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + session);
        return b.Get(path);
    }

    static string Text(Browser b) => WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(Regex.Replace(b.Html, "<script.*?</script>", "", RegexOptions.Singleline), "<[^>]+>", " "), @"\s+", " "));

    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

    // The links of the download list (ListView1), with their text.
    static (string Text, string Href)[] Links(Browser b) => b.Document.QuerySelectorAll("a[id*='hlnkDwn']").Select(a => (a.TextContent, WebUtility.HtmlDecode(a.GetAttribute("href")))).ToArray();

    static HttpResponseMessage Fetch(Browser b, string href) => new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }).GetAsync(new Uri(b.Url, href)).Result;

    static byte[] Sample(string path) => File.ReadAllBytes(Path.Combine(SiteFixture.Root, "Web/site/UserData", path));

    [Fact]
    public void MyApproversListsEachModulesApproversAndFiltersByModule()
    {
        var b = Open("employee", "SelfService/MyApprover.aspx");
        Assert.Contains("Modules Stage Approver Level Primary Approver Secondary Approver Leave Application 1 Reporting Manager Anita Sharma Priya Nair", Text(b));
        b.Post(new System.Collections.Generic.Dictionary<string, string> { [P + "drpModule"] = "3" }, button: P + "cmdDisplay");
        var rows = b.Document.QuerySelectorAll("#ctl00_BodyContentPlaceHolder_GridView1 tr").Skip(1).Select(r => string.Join("|", r.QuerySelectorAll("td").Select(c => c.TextContent))).ToArray();
        Assert.Equal(new[] { "OD Application|1|Reporting Manager|Anita Sharma|Priya Nair" }, rows);
    }

    [Fact]
    public void MyDocumentsShowsTheChecklistWithWhatWasUploaded()
    {
        var b = Open("employee", "SelfService/MyDocuments.aspx");
        Assert.Equal(new[] { "PAN Card", "Passport", "Degree Certificate" }, b.Document.QuerySelectorAll("a[id*='HyperLink1']").Select(a => a.TextContent));
        Assert.Contains("Remark : pan.pdf Authorized : Yes Manager Remark : Verified", Text(b));
        Assert.Contains("Remark : passport.pdf Authorized : No", Text(b));
    }

    [Fact]
    public void UploadedDocumentIsSavedAndRecordedAgainstItsChecklistItem()
    {
        var b = Open("employee", "SelfService/MyDocuments.aspx");
        var form = new MultipartFormDataContent();
        foreach (var i in b.Document.QuerySelectorAll("input[type=hidden]:not(#hdnMMID1)")) form.Add(new StringContent(i.GetAttribute("value") ?? ""), i.GetAttribute("name"));
        form.Add(new StringContent(Convert.ToBase64String(Encoding.UTF8.GetBytes("3$Degree Certificate"))), P + "hdnMMID1");
        form.Add(new ByteArrayContent(Encoding.ASCII.GetBytes("%PDF-1.4 degree")), P + "fileuploadctrl", "degree.pdf");
        try
        {
            Assert.Equal(HttpStatusCode.OK, new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }).PostAsync(b.Url, form).Result.StatusCode);
            Assert.Equal("ACME_EMP1001_degree.pdf", site.Scalar("HRDB", "SELECT ME_DOCNAME FROM EmpMileStone WHERE emp_code = 1001 AND MM_ID = 3"));
            Assert.Equal("%PDF-1.4 degree", File.ReadAllText(Path.Combine(SiteFixture.Out, "site/UserData/MileStone/ACME_EMP1001_degree.pdf")));
            Assert.Contains("Remark : degree.pdf Authorized : No", Text(b.Get("SelfService/MyDocuments.aspx")));
        }
        finally
        {
            site.Scalar("HRDB", "DELETE FROM EmpMileStone WHERE emp_code = 1001 AND MM_ID = 3");
        }
    }

    [Fact]
    public void PayslipsOnDiskAreListedAndDownloaded()
    {
        var b = Open("employee", "DownloadDocs.aspx?reqfr=" + Enc("payslip"));
        var link = Assert.Single(Links(b)); // May's payslip is not on disk.
        Assert.Equal("April, 2024", link.Text);
        var reply = Fetch(b, link.Href);
        Assert.Equal("HRDBSP-EMP1001^202404.pdf", reply.Content.Headers.ContentDisposition.FileName);
        Assert.Equal(Sample("Payslip/202404/HRDBSP-EMP1001^202404.pdf"), reply.Content.ReadAsByteArrayAsync().Result);
    }

    [Fact]
    public void TaxProjectionOfEachYearFolderIsListedAndDownloaded()
    {
        var b = Open("employee", "DownloadDocs.aspx?reqfr=" + Enc("taxprojection"));
        var link = Assert.Single(Links(b));
        Assert.Equal("2024 - 2025", link.Text);
        Assert.Contains("Tax Projection", Text(b));
        Assert.Equal(Sample("TaxProjection/20242025/HRDBTax-EMP1001.pdf"), Fetch(b, link.Href).Content.ReadAsByteArrayAsync().Result);
    }

    [Fact]
    public void Form16PartsOfAYearFolderAreTitledByPart()
    {
        string dir = Path.Combine(SiteFixture.Out, "site", "UserData", "TaxProjection", "20242025");
        var added = new[] { "F16-EMP1001^202404.pdf", "T_F16-EMP1001^202404.pdf" }.Select(f => Path.Combine(dir, f)).Where(f => !File.Exists(f)).ToArray();
        foreach (var f in added) File.WriteAllText(f, "%PDF-1.4");
        try
        {
            var b = Open("employee", "DownloadDocs.aspx?reqfr=" + Enc("taxprojection"));
            var titles = b.Document.QuerySelectorAll("span[id*='lblDocTitle']").Select(s => s.TextContent).ToArray();
            Assert.Equal(new[] { "Tax Projection", "Form 16 Part B", "Form 16 Part B Tax Format" }, titles);
        }
        finally
        {
            foreach (var f in added) File.Delete(f);
        }
    }

    [Fact]
    public void WebPayrollDocumentsComeThroughTheOwnersDownloadHandler()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee&set=IsWebPayrollDB:True");
        b.Get("DownloadDocs.aspx?reqfr=" + Enc("CTC"));
        Assert.EndsWith("/DownloadDocs_Pay.aspx?reqfr=" + Enc("CTC"), b.Url.ToString());
        var ctc = Assert.Single(Links(b));
        Assert.Equal(" for 2024", ctc.Text);
        Assert.Equal(Sample("CTC/2024/HRDB_EMP1001.pdf"), Fetch(b, ctc.Href).Content.ReadAsByteArrayAsync().Result);
        var payslip = Assert.Single(Links(b.Get("DownloadDocs_Pay.aspx?reqfr=" + Enc("payslip"))));
        Assert.Equal(Sample("Payslip/202404/HRDB_EMP1001_202404.pdf"), Fetch(b, payslip.Href).Content.ReadAsByteArrayAsync().Result);
        // Another employee's session is refused the same link.
        var other = site.NewBrowser();
        other.Get("TestSession.aspx?as=manager");
        Assert.Equal(HttpStatusCode.Forbidden, Fetch(other, payslip.Href).StatusCode);
    }

    [Fact]
    public void FileDownloadPageRefusesPathsOutOfTheUserData()
    {
        var b = site.NewBrowser();
        b.Get("FileDownloadPage.aspx?fpath=" + Enc("/../web.config") + "&fname=" + Enc("web.config"));
        Assert.Equal("Invalid Request", b.Text("lblMsg"));
    }

    [Fact]
    public void CorporateGuidelinesListVisibleDocumentsAndRecordAcceptance()
    {
        var b = Open("employee", "CorporateGuidelines.aspx");
        Assert.Equal("Corporate Guidelines", b.Text("ctl00_BodyContentPlaceHolder_lblHeader"));
        Assert.Equal(new[] { "Code of Conduct", "Travel Policy" }, b.Document.QuerySelectorAll(".queBox h3").Select(h => h.TextContent));
        Assert.Contains("book?empcode=" + Convert.ToBase64String(Encoding.UTF8.GetBytes("EMP1001")), b.Html);
        Assert.Equal(Sample("Docs/CodeOfConduct.pdf"), Fetch(b, WebUtility.HtmlDecode(b.Document.QuerySelector("#DocColor").GetAttribute("href"))).Content.ReadAsByteArrayAsync().Result);
        var reply = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }).PostAsync(new Uri(b.Url, "CorporateGuidelines.aspx/SaveDocAcceptances"), new StringContent("{\"docid\":1}", Encoding.UTF8, "application/json")).Result;
        try
        {
            Assert.Equal("{\"d\":\"1\"}", reply.Content.ReadAsStringAsync().Result);
            Assert.Contains("Accepted Date : " + DateTime.Now.ToString("dd-MMM-yyyy"), Text(b.Get("CorporateGuidelines.aspx")));
            Assert.False(b.Has("chkAcceptDoc0"));
        }
        finally
        {
            site.Scalar("HRDB", "DELETE FROM PolicyDocAcceptance");
        }
    }

    [Fact]
    public void PolicyDetailsShowTheEmployeesInsurance()
    {
        Assert.Contains("Group Mediclaim GM-2024-001 Family Floater FF-10 Health Star Health Insurance Yes 500000.00 12000.50 01-Apr-24 31-Mar-25 April",
            Text(Open("employee", "SelfService/PolicyDetails.aspx")));
    }
}
