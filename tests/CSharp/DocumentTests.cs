/*
 * Checks the employee self-service document pages: the approver and checklist listings, and
 * uploads through the toolkit popup. It also covers the links to letters, Form 16 parts, payslips,
 * tax projections and CTC, the policy acceptances, and refusals of other sessions, other file
 * names and paths out of UserData. Pages are read as markup-free text, links are fetched over
 * HttpClient with the browser's cookies, and the bytes are compared with the sample files under
 * Web/site/UserData. Tests that add files under SiteFixture.Out or rows to HRDB remove them in
 * finally blocks.
 */
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Text.Json;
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

    /// <summary>
    /// Drops each script element (lazy match, Singleline so it spans lines), turns every tag into a
    /// space, collapses whitespace runs and decodes entities last. Cells like
    /// &lt;td&gt;Leave&lt;/td&gt;&lt;td&gt;1&lt;/td&gt; then read as Leave 1, so a whole row can be
    /// matched as one phrase.
    /// </summary>
    static string Text(Browser b) => WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(Regex.Replace(b.Html, "<script.*?</script>", "", RegexOptions.Singleline), "<[^>]+>", " "), @"\s+", " "));

    /// <summary>
    /// Base64 of the UTF-8 text with padding trimmed and + and / swapped for - and _. The 7 bytes
    /// of EMP1001 give 10 characters followed by ==, and the == is dropped.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

    // The links of the download list (ListView1), with their text.
    static (string Text, string Href)[] Links(Browser b) => b.Document.QuerySelectorAll("a[id*='hlnkDwn']").Select(a => (a.TextContent, WebUtility.HtmlDecode(a.GetAttribute("href")))).ToArray();

    /// <summary>
    /// A fresh HttpClient over the browser's CookieContainer, so the request carries its session.
    /// The href is resolved against the current page, redirects are followed, and .Result blocks
    /// until the reply arrives.
    /// </summary>
    static HttpResponseMessage Fetch(Browser b, string href) => new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }).GetAsync(new Uri(b.Url, href)).Result;

    /// <summary>
    /// Reads the samples from the source tree under Root, while the files the tests write go under
    /// SiteFixture.Out.
    /// </summary>
    static byte[] Sample(string path) => File.ReadAllBytes(Path.Combine(SiteFixture.Root, "Web/site/UserData", path));

    [Fact]
    public void MyApproversListsEachModulesApproversAndFiltersByModule()
    {
        var b = Open("employee", "SelfService/MyApprover.aspx");
        Assert.Contains("Modules Stage Approver Level Primary Approver Secondary Approver Leave Application 1 Reporting Manager Anita Sharma Priya Nair", Text(b));
        b.Post(new System.Collections.Generic.Dictionary<string, string> { [P + "drpModule"] = "3" }, button: P + "cmdDisplay");
        // Body rows only, since Skip(1) drops the header, each given as its cells joined with |.
        // Module 3 leaves the single OD row.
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
        // The first checklist link must serve the PAN sample byte for byte.
        Assert.Equal(Sample("EmpDoc/ACME_EMP1001_pan.pdf"), Fetch(b, WebUtility.HtmlDecode(b.Document.QuerySelector("a[id*='HyperLink1']").GetAttribute("href"))).Content.ReadAsByteArrayAsync().Result);
    }

    // The page's own script (MasterPg.js), run by node, as a click on the upload icon: what it puts in hdnMMID1, and whether it opened the popup (Button1).
    static string ClickUploadIcon(string href)
    {
        // Fakes just what the click path reaches: an icon whose getAttribute returns href for any
        // name, hdnMMID1 and Button1 by id, and a document that keeps click listeners. After
        // MasterPg.js is evaluated, each listener gets an event whose target's closest('a.link')
        // is the icon. The output is hdnMMID1's value, a space, and whether Button1 was clicked.
        // The href is pasted into a single-quoted string inside the double-quoted -e argument, so
        // it must hold no quotes.
        string script = "const icon={getAttribute:()=>'" + href + "'};let popup=false;const el={hdnMMID1:{value:''},Button1:{click(){popup=true}}};const on=[];"
            + "global.window={addEventListener(){}};global.document={addEventListener:(t,f)=>t=='click'&&on.push(f),getElementById:i=>el[i]};"
            + "eval(require('fs').readFileSync('Web/site/navbar_files/MasterPg.js','utf8'));"
            + "on.forEach(f=>f({target:{closest:s=>s=='a.link'?icon:null},preventDefault(){}}));process.stdout.write(el.hdnMMID1.value+' '+popup)";
        // Started in Root so the relative path to MasterPg.js resolves.
        var node = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("node", "-e \"" + script + "\"") { WorkingDirectory = SiteFixture.Root, RedirectStandardOutput = true });
        return node.StandardOutput.ReadToEnd();
    }

    // With the web payroll the upload keeps its own name with the time under its checklist item, and the owner's link is served by his checklist row.
    [Theory]
    [InlineData(false, "EmpDoc", "ACME_EMP1001_degree.pdf")]
    [InlineData(true, "MileStone/Degree Certificate", @"degree_\d{14}\.pdf")]
    public void MyDocumentsUploadsFromTheIconAndItsLinkOpensTheFileUntilRemoved(bool webPayroll, string folder, string name)
    {
        // The bool formats as True or False in the session string.
        var b = Open("employee&set=IsWebPayrollDB:" + webPayroll, "SelfService/MyDocuments.aspx");
        // The served page holds the scripts: the icon's click (MasterPg.js), the popup on Button1 and the upload that calls the page's functions (toolkit).
        Assert.Contains("navbar_files/MasterPg.js", b.Html);
        Assert.Contains("AjaxControlToolkit.modal(\"Button1\",\"ctl00_BodyContentPlaceHolder_pnlUpload\"", b.Html);
        Assert.Contains("AjaxControlToolkit.upload(\"ctl00_BodyContentPlaceHolder_fileuploadctrl\",\"Uploading\",\"uploadComplete\",\"uploadError\")", b.Html);
        // The icon (an empty <i class="fa fa-upload">) is drawn by the master's Font Awesome, whose font is served beside its stylesheet.
        var css = b.Document.QuerySelectorAll("link[rel=stylesheet]").Select(l => new Uri(b.Url, l.GetAttribute("href"))).Single(u => Fetch(b, u.ToString()).Content.ReadAsStringAsync().Result.Contains(".fa-upload:before"));
        // The font is resolved from that stylesheet's own URL, one folder up in webfonts.
        Assert.Equal(HttpStatusCode.OK, Fetch(b, new Uri(css, "../webfonts/fa-solid-900.woff2").ToString()).StatusCode);
        // The last upload icon is the Degree Certificate row, the item the expected value below
        // names.
        var icon = b.Document.QuerySelectorAll("a.link[id*='uploadLink']").Last();
        var clicked = ClickUploadIcon(icon.GetAttribute("href")).Split(' ');
        // Unlike Enc, the hidden value is plain Base64 with padding, of 3 (the MM_ID checked
        // below), a dollar sign and the title. The true means Button1, the popup's target, was
        // clicked.
        Assert.Equal((Convert.ToBase64String(Encoding.UTF8.GetBytes("3$Degree Certificate")), "true"), (clicked[0], clicked[1]));
        // The toolkit posts the form's fields with the chosen file.
        var form = new MultipartFormDataContent();
        // Every hidden field is posted as served, view state included, except hdnMMID1. Its id has
        // no prefix, and it takes the value the click set.
        foreach (var i in b.Document.QuerySelectorAll("input[type=hidden]")) form.Add(new StringContent(i.Id == "hdnMMID1" ? clicked[0] : i.GetAttribute("value") ?? ""), i.GetAttribute("name"));
        form.Add(new ByteArrayContent(Encoding.ASCII.GetBytes("%PDF-1.4 degree")), P + "fileuploadctrl", "degree.pdf");
        // Null until the saved path is known, so finally deletes only a file this test made.
        string saved = null;
        try
        {
            // Posted outside the Browser, so b still holds the old page and is reloaded below.
            Assert.Equal(HttpStatusCode.OK, new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }).PostAsync(b.Url, form).Result.StatusCode);
            string doc = (string)site.Scalar("HRDB", "SELECT ME_DOCNAME FROM EmpMileStone WHERE emp_code = 1001 AND MM_ID = 3");
            // Anchored at both ends: the plain name, or degree_ with 14 digits for the web
            // payroll.
            Assert.Matches("^" + name + "$", doc);
            saved = Path.Combine(SiteFixture.Out, "site/UserData", folder, doc);
            Assert.Equal("%PDF-1.4 degree", File.ReadAllText(saved));
            b.Get("SelfService/MyDocuments.aspx");
            // Without the web payroll the remark shows the uploaded file's own name; with it, the
            // stored name.
            Assert.Contains("Remark : " + (webPayroll ? doc : "degree.pdf") + " Authorized : No", Text(b));
            var link = WebUtility.HtmlDecode(b.Document.QuerySelectorAll("a[id*='gvDetails'][id*='HyperLink1']").Last().GetAttribute("href"));
            Assert.Equal("%PDF-1.4 degree", Fetch(b, link).Content.ReadAsStringAsync().Result);
            // Another employee is refused it, also under his own code.
            Assert.Contains("cdInfo=" + Enc("EMP1001"), link);
            // The manager's session is still refused when it fetches the link with MGR1002 in
            // place of EMP1001.
            Assert.Equal(HttpStatusCode.Forbidden, Fetch(Open("manager", "SelfService/MyDocuments.aspx"), link.Replace("cdInfo=" + Enc("EMP1001"), "cdInfo=" + Enc("MGR1002"))).StatusCode);
            // The remove link's href holds its postback target between the first pair of single
            // quotes, and that target is posted as the event.
            b.Post(eventTarget: b.Document.QuerySelectorAll("a[id*='lnkRemoveDoc']").Last().GetAttribute("href").Split('\'')[1]);
            Assert.False(File.Exists(saved));
            // Removal empties ME_DOCNAME and deletes the file but keeps the row, which finally
            // deletes.
            Assert.Equal("", site.Scalar("HRDB", "SELECT ME_DOCNAME FROM EmpMileStone WHERE emp_code = 1001 AND MM_ID = 3"));
        }
        finally
        {
            site.Scalar("HRDB", "DELETE FROM EmpMileStone WHERE emp_code = 1001 AND MM_ID = 3");
            if (saved != null) File.Delete(saved);
        }
    }

    [Fact]
    public void HrLettersAndForm16PartsOpenForTheirOwnerOnly()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee&set=IsWebPayrollDB:True");
        // The letter is the first link of GridView2.
        var letter = WebUtility.HtmlDecode(b.Get("SelfService/MyDocuments.aspx").Document.QuerySelector("a[id*='GridView2'][id*='HyperLink1']").GetAttribute("href"));
        Assert.Equal(Sample("Output/LetterWriting/Confirmation/Confirmation_EMP1001.pdf"), Fetch(b, letter).Content.ReadAsByteArrayAsync().Result);
        var links = Links(b.Get("DownloadDocs_Pay.aspx?reqfr=" + Enc("taxprojection")));
        var form16 = new[] { "Form16/2023-2024/PartA/ABCPK1234F_2024-25.pdf", "Form16/2023-2024/HRDB_EMP1001_2023-2024.pdf", "Form16/2023-2024/Form16_GOV/ABCPK1234F_PARTB_2024-25.pdf" };
        // Each file's link is picked by its encoded fpath followed by &, and its bytes must match
        // the sample.
        foreach (var file in form16)
            Assert.Equal(Sample(file), Fetch(b, links.Single(l => l.Href.Contains("fpath=" + Enc("/" + file) + "&")).Href).Content.ReadAsByteArrayAsync().Result);
        var other = site.NewBrowser();
        other.Get("TestSession.aspx?as=manager&set=IsWebPayrollDB:True");
        Assert.Equal(HttpStatusCode.Forbidden, Fetch(other, letter).StatusCode);
        // The manager is refused both the letter and a Form 16 part taken from the employee's
        // list.
        Assert.Equal(HttpStatusCode.Forbidden, Fetch(other, links.First().Href).StatusCode);
    }

    [Fact]
    public void WebPayrollTaxProjectionOfADashedYearFolderIsListed()
    {
        // The folder name keeps its dash; it is made under Out and removed with its file
        // afterwards.
        string dir = Path.Combine(SiteFixture.Out, "site/UserData/TaxProjection/2023-2024");
        Directory.CreateDirectory(dir);
        File.WriteAllText(Path.Combine(dir, "HRDBTax-EMP1001.pdf"), "%PDF-1.4 tax");
        try
        {
            var b = Open("employee&set=IsWebPayrollDB:True", "DownloadDocs_Pay.aspx?reqfr=" + Enc("taxprojection"));
            // The dashed folder is listed as 2023 - 2024.
            var link = Links(b).Single(l => l.Text == "2023 - 2024");
            Assert.Equal("%PDF-1.4 tax", Fetch(b, link.Href).Content.ReadAsStringAsync().Result);
        }
        finally { Directory.Delete(dir, true); }
    }

    [Fact]
    public void PassportDocumentOfAnEditRequestIsUploadedAndOpens()
    {
        var b = Open("employee", "SelfService/EmpPersonalDetailsEdit.aspx?mod=MTg");
        // The form starts without an enctype, so it cannot post a file yet.
        Assert.Null(b.Document.Forms[0].GetAttribute("enctype"));
        // Attach Document is a full postback (no partial rendering script): the form that comes back, holding the file box, posts files.
        Assert.DoesNotContain("PageRequestManager._initialize", b.Html);
        b.Post(button: P + "FormView1$btnAttachDoc");
        Assert.Equal("multipart/form-data", b.Document.Forms[0].GetAttribute("enctype"));
        var form = new MultipartFormDataContent();
        // Hidden and text inputs go back as served. The Upload button is named so its click is
        // handled, and the file goes under FileUpload1.
        foreach (var i in b.Document.QuerySelectorAll("input[type=hidden], input[type=text]")) form.Add(new StringContent(i.GetAttribute("value") ?? ""), i.GetAttribute("name"));
        form.Add(new StringContent("Upload"), P + "btnUploaddoc");
        form.Add(new ByteArrayContent(Encoding.ASCII.GetBytes("%PDF-1.4 passport")), P + "FileUpload1", "pp.pdf");
        // The post goes to the form's action, resolved against the page, and the reply is parsed
        // apart from b.
        var reply = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies }).PostAsync(new Uri(b.Url, b.Document.Forms[0].GetAttribute("action")), form).Result;
        var page = new AngleSharp.Html.Parser.HtmlParser().ParseDocument(reply.Content.ReadAsStringAsync().Result);
        var link = WebUtility.HtmlDecode(page.GetElementById("ctl00_BodyContentPlaceHolder_FormView1_lnkbtnDoc").GetAttribute("href"));
        // The document link is relative to SelfService, one folder up to fdm.aspx.
        Assert.StartsWith("../fdm.aspx?fpath=", link);
        try
        {
            Assert.Equal("%PDF-1.4 passport", Fetch(b, link).Content.ReadAsStringAsync().Result);
        }
        finally
        {
            // Clears every file in the PassportDocReq folder, whatever made it.
            foreach (var f in Directory.GetFiles(Path.Combine(SiteFixture.Out, "site/UserData/EmpAttachment/PassportDocReq"))) File.Delete(f);
        }
    }

    [Fact]
    public void PayslipsOnDiskAreListedAndDownloaded()
    {
        var b = Open("employee", "DownloadDocs.aspx?reqfr=" + Enc("payslip"));
        var link = Assert.Single(Links(b)); // May's payslip is not on disk.
        Assert.Equal("April, 2024", link.Text);
        var reply = Fetch(b, link.Href);
        // The reply names the file in Content-Disposition as it lies on disk.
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
        // Only the files not already there are written, so finally deletes just those and leaves
        // existing ones.
        var added = new[] { "F16-EMP1001^202404.pdf", "T_F16-EMP1001^202404.pdf" }.Select(f => Path.Combine(dir, f)).Where(f => !File.Exists(f)).ToArray();
        foreach (var f in added) File.WriteAllText(f, "%PDF-1.4");
        try
        {
            var b = Open("employee", "DownloadDocs.aspx?reqfr=" + Enc("taxprojection"));
            var titles = b.Document.QuerySelectorAll("span[id*='lblDocTitle']").Select(s => s.TextContent).ToArray();
            // The folder's projection and the two added files give these three titles, in this
            // order.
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
        // With the web payroll the old page redirects to DownloadDocs_Pay, keeping the same reqfr.
        Assert.EndsWith("/DownloadDocs_Pay.aspx?reqfr=" + Enc("CTC"), b.Url.ToString());
        var ctc = Assert.Single(Links(b));
        Assert.Equal(" for 2024", ctc.Text);
        Assert.Equal(Sample("CTC/2024/HRDB_EMP1001.pdf"), Fetch(b, ctc.Href).Content.ReadAsByteArrayAsync().Result);
        var payslip = Assert.Single(Links(b.Get("DownloadDocs_Pay.aspx?reqfr=" + Enc("payslip"))));
        Assert.Equal(Sample("Payslip/202404/HRDB_EMP1001_202404.pdf"), Fetch(b, payslip.Href).Content.ReadAsByteArrayAsync().Result);
        // The name must be that of the file sent: April's payslip is refused under May's name.
        Assert.Equal(HttpStatusCode.Forbidden, Fetch(b, payslip.Href.Replace("fname=" + Enc("HRDB_EMP1001_202404.pdf"), "fname=" + Enc("HRDB_EMP1001_202405.pdf"))).StatusCode);
        // Another employee's session is refused the same link.
        var other = site.NewBrowser();
        other.Get("TestSession.aspx?as=manager");
        // The manager's session here has no web payroll flag set, and is refused all the same.
        Assert.Equal(HttpStatusCode.Forbidden, Fetch(other, payslip.Href).StatusCode);
    }

    [Fact]
    public void FileDownloadPageRefusesPathsOutOfTheUserData()
    {
        var b = site.NewBrowser();
        b.Get("FileDownloadPage.aspx?fpath=" + Enc("/../web.config") + "&fname=" + Enc("web.config"));
        // The dot-dot path is refused with a message instead of being served.
        Assert.Equal("Invalid Request", b.Text("lblMsg"));
    }

    // "I Agree" on a document (the page method its checkbox calls): the page method's answer.
    static string Accept(Browser b, int docId) => JsonDocument.Parse(new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies })
        .PostAsync(new Uri(b.Url, "CorporateGuidelines.aspx/SaveDocAcceptances"), new StringContent("{\"docid\":" + docId + "}", Encoding.UTF8, "application/json")).Result
        .Content.ReadAsStringAsync().Result).RootElement.GetProperty("d").GetString();

    [Fact]
    public void CorporateGuidelinesListVisibleDocumentsAndRecordAcceptance()
    {
        var b = Open("employee", "CorporateGuidelines.aspx");
        Assert.Equal("Corporate Guidelines", b.Text("ctl00_BodyContentPlaceHolder_lblHeader"));
        Assert.Equal(new[] { "Code of Conduct", "Travel Policy" }, b.Document.QuerySelectorAll(".queBox h3").Select(h => h.TextContent));
        // The book link carries the employee code in plain Base64 with its padding kept, unlike
        // Enc.
        Assert.Contains("book?empcode=" + Convert.ToBase64String(Encoding.UTF8.GetBytes("EMP1001")), b.Html);
        Assert.Equal(Sample("Docs/CodeOfConduct.pdf"), Fetch(b, WebUtility.HtmlDecode(b.Document.QuerySelector("#DocColor").GetAttribute("href"))).Content.ReadAsByteArrayAsync().Result);
        try
        {
            // The page method answers 1 for a recorded acceptance.
            Assert.Equal("1", Accept(b, 1));
            Assert.Contains("Accepted Date : " + DateTime.Now.ToString("dd-MMM-yyyy"), Text(b.Get("CorporateGuidelines.aspx")));
            // Once the first document is accepted, its checkbox is no longer rendered.
            Assert.False(b.Has("chkAcceptDoc0"));
        }
        finally
        {
            // Deletes every acceptance row, not only this test's.
            site.Scalar("HRDB", "DELETE FROM PolicyDocAcceptance");
        }
    }

    [Fact]
    public void SecondAcceptanceAndAcceptanceOfNoneOrOfADocumentNeedingNoneAreRefused()
    {
        // A second "I Agree" before the page reloads; Travel Policy needs no acceptance; no document 99.
        var b = Open("employee", "CorporateGuidelines.aspx");
        try
        {
            // Select is lazy, so the four posts run in array order while Assert.Equal reads them:
            // the first acceptance of 1, then 1 again, then 2 and 99.
            Assert.Equal(new[] { "1", "0", "0", "0" }, new[] { 1, 1, 2, 99 }.Select(doc => Accept(b, doc)));
            Assert.Equal(new[] { "Code of Conduct", "Travel Policy" }, b.Get("CorporateGuidelines.aspx").Document.QuerySelectorAll(".queBox h3").Select(h => h.TextContent));
            // Only the first acceptance was stored.
            Assert.Equal(1L, site.Scalar("HRDB", "SELECT COUNT(*) FROM PolicyDocAcceptance"));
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
