/*
 * Covers the survey form and the HR query desk from employee and hr sessions. PickSurvey opens the
 * survey page and replays the survey drop-down's postback, and Radio finds an answer's button by
 * its label text. For queries, Form opens the employee desk, adds a new query and picks a
 * category. Save posts the subject, the text and priority 4, and Raise does both and reads back
 * the new HRQueryId. Row maps a query id to its list row's name prefix, so hr can open, reply to
 * or tick that query. Some checks run the page's own script functions through site.Node with
 * stubbed elements.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Text;
using Site;
using Xunit;

[Collection("site")]
public class SurveyQueryTests
{
    readonly SiteFixture site;
    public SurveyQueryTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// The posted-name prefix of the content placeholder's controls.
    /// </summary>
    const string P = "ctl00$BodyContentPlaceHolder$";

    Browser Open(string who, string path)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get(path);
    }

    /// <summary>
    /// Choosing a survey is a postback of cboSurvey. The page that comes back shows either the
    /// first question or a message.
    /// </summary>
    Browser PickSurvey(string who, string id) => Open(who, "SelfService/Surveyfrm.aspx").Post(new Dictionary<string, string> { [P + "cboSurvey"] = id }, eventTarget: P + "cboSurvey");

    // The name of the radio of the given answer on the shown question.
    static string Radio(Browser b, string answer) => b.Document.QuerySelectorAll("input[type=radio]").First(r => r.ParentElement.TextContent.Contains(answer)).GetAttribute("name");

    [Fact]
    public void EmployeeAnswersASurveyQuestionByQuestionAndCannotTakeItTwice()
    {
        try
        {
            var b = PickSurvey("employee", "1");
            Assert.Equal("How satisfied are you with your work?", b.Text("ctl00_BodyContentPlaceHolder_lblQuestion"));
            // The radio's group name is posted with the value rdoSelect, and Next moves on to the
            // following question.
            b.Post(new Dictionary<string, string> { [Radio(b, "Not satisfied")] = "rdoSelect" }, P + "btnNext");
            Assert.Equal("How do you rate team communication?", b.Text("ctl00_BodyContentPlaceHolder_lblQuestion"));
            string other = Radio(b, "If others");
            // Choosing "If others" posts back with that radio as the event target before txtOther
            // is filled in.
            b.Post(new Dictionary<string, string> { [other] = "rdoSelect" }, eventTarget: other);
            b.Post(new Dictionary<string, string> { [P + "txtOther"] = "Mixed" }, P + "btnFinish");
            Assert.StartsWith("Thank you for your participation", b.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
            // Rows read Que_id:Ans_id:OtherValue joined by ';'. The chosen answer 112 carries an
            // empty other value, and the free-text answer carries Ans_id 0 with "Mixed".
            Assert.Equal("11:112:;12:0:Mixed", site.Scalar("HRDB", "SELECT group_concat(Que_id || ':' || Ans_id || ':' || OtherValue, ';') FROM EmpSurveyAnswer WHERE Emp_code = 1001 AND Qsheet_id = 1"));
            // Choosing the same survey again shows the thank-you message instead of a question.
            Assert.StartsWith("Thank you for your participation", PickSurvey("employee", "1").Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
        }
        finally { site.Scalar("HRDB", "DELETE FROM EmpSurveyAnswer WHERE Emp_code = 1001"); }
    }

    [Fact]
    public void ASurveyRestrictedToOthersIsRefused()
    {
        // Survey 2 is limited to other employees, so this session is refused.
        Assert.Equal("Survey is not define for you.", PickSurvey("employee", "2").Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
    }

    // The employee's query form (cl = EncodeData("emp")) with the category chosen.
    Browser Form(string category)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        b.Get("QryDesk/AddQuery.aspx?cl=ZW1w");
        // The new query's text box is made rich text by the page's script.
        Assert.Contains(b.Post(button: P + "btnAdd").Document.Scripts, s => s.TextContent.Contains("ApplyRichText()"));
        // Choosing a category is a postback of its drop-down.
        b.Post(new Dictionary<string, string> { [P + "dpQueHRCategory"] = category }, eventTarget: P + "dpQueHRCategory");
        return b;
    }

    /// <summary>
    /// Priority 4 is the value the listing test reads back from QuePriority.
    /// </summary>
    Browser Save(Browser b, string subject, string query) => b.Post(new Dictionary<string, string> { [P + "txtSubject"] = subject, [P + "txtrQuery"] = query, [P + "ddlQuePriority"] = "4" }, button: P + "btnSave");

    [Fact]
    public void EmployeeRaisesQueryAndSeesItListed()
    {
        var page = Save(Form("1"), "Payslip missing bonus", "The bonus of last month is not on my payslip.");
        Assert.Contains("Payslip missing bonus", page.Html);
        // HeadQueryId = HRQueryId picks the head row of the query's thread, and category 1 is the
        // one chosen in the form.
        Assert.Equal(4L, site.Scalar("HRDB", "SELECT QuePriority FROM HRQueryMast WHERE QuerySub = 'Payslip missing bonus' AND Emp_Code = 1001 AND HeadQueryId = HRQueryId AND QueryHRSubCategoryId = 1"));
    }

    // The served script, as a file is chosen: it asks for the upload and submits the form, which sends the file with its fields.
    string UploadFlag() => site.Node("{hdnDo_Upload:{value:''}}", "document.forms=[{submit(){process.stdout.write(els.hdnDo_Upload.value)}}];SaveDocument()");

    [Fact]
    public void QueryAttachmentGoesUpWhenChosenAndCanBeRemovedBeforeSaving()
    {
        var b = Form("1");
        // Choosing a file must call SaveDocument.
        Assert.Equal("SaveDocument();", b.Document.GetElementById("ctl00_BodyContentPlaceHolder_FileUpload1").GetAttribute("onchange"));
        string upload = UploadFlag();
        Assert.Equal("1", upload);
        var pdf = Encoding.ASCII.GetBytes("%PDF-1.4 bonus");
        // Posts the flag together with the file, as the submitted form would.
        Browser Choose() => b.Post(new Dictionary<string, string> { [P + "hdnDo_Upload"] = upload }, file: (P + "FileUpload1", "bonus.pdf", pdf));
        // The upload is stored as QueryHR_ followed by the user and the file name.
        string saved = Path.Combine(SiteFixture.Out, "site/UserData/QueryHR/QueryHR_EMP1001_bonus.pdf");
        try
        {
            var link = Choose().Document.GetElementById("ctl00_BodyContentPlaceHolder_lnkQueryHRDoc");
            Assert.Equal("bonus.pdf", link.TextContent);
            var http = new HttpClient(new HttpClientHandler { CookieContainer = b.Cookies });
            // The link's href is HTML-decoded and resolved against the current page, and the bytes
            // downloaded must equal those uploaded.
            Assert.Equal(pdf, http.GetByteArrayAsync(new System.Uri(b.Url, System.Net.WebUtility.HtmlDecode(link.GetAttribute("href")))).Result);
            // Posting the .x and .y coordinates is how a browser reports a click on an image
            // input.
            b.Post(new Dictionary<string, string> { [P + "imgDelFile.x"] = "1", [P + "imgDelFile.y"] = "1" });
            Assert.False(File.Exists(saved));
            Assert.False(b.Has("ctl00_BodyContentPlaceHolder_lnkQueryHRDoc"));
            // The file is uploaded again, so the saved query carries it.
            Choose();
            Save(b, "Bonus slip attached", "The bonus slip is attached.");
            Assert.Equal("QueryHR_EMP1001_bonus.pdf", site.Scalar("HRDB", "SELECT QueAttachFile FROM HRQueryMast WHERE QuerySub = 'Bonus slip attached'"));
        }
        finally
        {
            site.Scalar("HRDB", "DELETE FROM HRQueryMast WHERE QuerySub = 'Bonus slip attached'");
            // File.Delete does not throw when the file is already gone.
            File.Delete(saved);
        }
    }

    [Fact]
    public void ARefusedAttachmentIsNotSavedWithTheQuery()
    {
        // A .txt file is refused by its extension.
        var b = Form("1").Post(new Dictionary<string, string> { [P + "hdnDo_Upload"] = UploadFlag() }, file: (P + "FileUpload1", "notes.txt", Encoding.ASCII.GetBytes("notes")));
        Assert.Equal("Only .pdf,.jpg,.jpeg,.png files are allowed.", b.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
        try
        {
            Save(b, "Notes refused", "The notes were refused.");
            // A NULL column comes back as DBNull.Value, so no file name was saved.
            Assert.Equal(System.DBNull.Value, site.Scalar("HRDB", "SELECT QueAttachFile FROM HRQueryMast WHERE QuerySub = 'Notes refused'"));
        }
        finally { site.Scalar("HRDB", "DELETE FROM HRQueryMast WHERE QuerySub = 'Notes refused'"); }
    }

    [Fact]
    public void QueryNeedsTextAndCategoryApprovers()
    {
        // A single space as the query text counts as blank.
        Assert.Equal("* Query can not be blank.", Save(Form("1"), "Empty", " ").Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
        // Category 2 has no approvers defined.
        Assert.Equal("* Approvers are not defined for selected category, Contact your administrator.",
            Save(Form("2"), "Leave query", "How many days are left?").Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
        // Neither refused save may have written a row.
        Assert.Equal(0L, site.Scalar("HRDB", "SELECT COUNT(*) FROM HRQueryMast WHERE QuerySub IN ('Empty', 'Leave query')"));
    }
    // HR's list (cl = EncodeData("admin")); a query's row is found by its id.
    static string Row(Browser b, long id) => b.Document.QuerySelectorAll("input[name$=hdnHRQueryId]").First(e => e.GetAttribute("value") == id.ToString()).GetAttribute("name").Replace("hdnHRQueryId", "");

    long Raise(string subject)
    {
        Save(Form("1"), subject, "Details of " + subject);
        // The cast to long expects exactly the new query to carry this subject.
        return (long)site.Scalar("HRDB", "SELECT HRQueryId FROM HRQueryMast WHERE QuerySub = @s", ("@s", subject));
    }

    [Fact]
    public void HrRepliesOnTheThreadAndClosesIt()
    {
        long id = Raise("Form 16 copy");
        try
        {
            var b = Open("hr", "QryDesk/AddQuery.aspx?cl=YWRtaW4");
            // Posting lnkData as the event target opens that query's thread.
            b.Post(eventTarget: Row(b, id) + "lnkData");
            Assert.Contains("Details of Form 16 copy", b.Document.GetElementById("ctl00_BodyContentPlaceHolder_Accordion1").TextContent);
            // The reply contains bold markup, and drpClose 1 closes the query with the remark
            // "Done".
            b.Post(new Dictionary<string, string> { [P + "txtrQuery"] = "Sent by <b>mail</b>.", [P + "drpClose"] = "1", [P + "txtCloseRemark"] = "Done" }, P + "btnSave");
            // The head and the reply row share the HeadQueryId, and both must show closed with
            // "Done".
            Assert.Equal("1 Done|1 Done", site.Scalar("HRDB", "SELECT group_concat(IsClosed || ' ' || CloseRemark, '|') FROM HRQueryMast WHERE HeadQueryId = @id", ("@id", id)));
            b = Open("employee", "QryDesk/AddQuery.aspx?cl=ZW1w");
            // Filtering drpIsClosed to 1 lists closed queries, so the closed thread can be opened.
            b.Post(new Dictionary<string, string> { [P + "drpIsClosed"] = "1" }, eventTarget: P + "drpIsClosed");
            b.Post(eventTarget: Row(b, id) + "lnkData");
            Assert.Contains("Sent by mail.", b.Document.GetElementById("ctl00_BodyContentPlaceHolder_Accordion1").TextContent);
            // The editor's rich text shows as such.
            Assert.Equal("mail", b.Document.QuerySelector("#ctl00_BodyContentPlaceHolder_Accordion1 b")?.TextContent);
            // A closed thread shows no Save button.
            Assert.False(b.Has("ctl00_BodyContentPlaceHolder_btnSave"));
        }
        finally { site.Scalar("HRDB", "DELETE FROM HRQueryMast WHERE HeadQueryId = @id", ("@id", id)); }
    }

    [Fact]
    public void BulkCloseKeepsTheRemarkOnEveryTickedQuery()
    {
        long a = Raise("Bonus slip"), c = Raise("Tax slip");
        try
        {
            var b = Open("hr", "QryDesk/AddQuery.aspx?cl=YWRtaW4");
            // The bulk close button runs validateselection before posting.
            Assert.Equal("return validateselection();", b.Document.GetElementById("ctl00_BodyContentPlaceHolder_btnCloseAllQuery").GetAttribute("onclick"));
            // The selector string the script looks for. As a stub key it makes the checked-box
            // query find a match.
            const string box = "'input[type=checkbox][id*=chkClose]:checked'";
            // With no ticked box stubbed, the script alerts that a query must be selected.
            Assert.Equal("alert:Please select a query.", site.Node("{txtCloseQueryRemark:{value:'Year end'}}", "validateselection()"));
            Assert.Equal("alert:Close Remark can not be blank", site.Node("{[" + box + "]:{},txtCloseQueryRemark:{value:' '}}", "validateselection()"));
            // The call is wrapped in process.stdout.write, so its true return value is printed.
            Assert.Equal("true", site.Node("{[" + box + "]:{},txtCloseQueryRemark:{value:'Year end'}}", "process.stdout.write(''+validateselection())"));
            b.Post(new Dictionary<string, string> { [Row(b, a) + "chkClose"] = "on", [Row(b, c) + "chkClose"] = "on", [P + "txtCloseQueryRemark"] = "Year end" }, P + "btnCloseAllQuery");
            // Both ticked queries must be closed with the one bulk remark.
            Assert.Equal("1 Year end|1 Year end", site.Scalar("HRDB", "SELECT group_concat(IsClosed || ' ' || CloseRemark, '|') FROM HRQueryMast WHERE HRQueryId IN (@a, @c)", ("@a", a), ("@c", c)));
        }
        finally { site.Scalar("HRDB", "DELETE FROM HRQueryMast WHERE HeadQueryId IN (@a, @c)", ("@a", a), ("@c", c)); }
    }
}
