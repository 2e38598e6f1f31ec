/*
 * Exercises training requests and an employee's own trainings through a scripted browser, checking
 * rendered text, HRDB rows, a written file and client script run under Node. Session logs in with
 * a role and overrides taken straight from the query, and Apply follows the training home's apply
 * link and posts the topic change before Save submits. Approvals, Item and In find a request's
 * list row by its hidden request number for the approver tests. MyTrainings opens the trainings
 * list as employee 1006, and the later tests post ListView row events under the L prefix. Rows and
 * files the tests create are removed in finally blocks.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Site;
using Xunit;

// Training: the employee applies (Training/TrainingReq.aspx), the approver acts (Training/TrainingApproveList.aspx).
// Suresh Rao (1004) applies; Meera Iyer (1005) approves (26_training.sql).
[Collection("site")]
public class TrainingTests
{
    readonly SiteFixture site;
    public TrainingTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00_BodyContentPlaceHolder_", N = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// URL-safe Base64 of the UTF-8 bytes, padding dropped, '+' and '/' swapped for '-' and '_'.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

    Browser Session(string who)
    {
        // Each call starts a new browser, so every session is separate from the others.
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b;
    }

    // The apply page as the training home links it, a topic chosen (its trainings come with it).
    Browser Apply(string who, string topic = "1")
    {
        // who may carry extra query parameters, for example "&set=EmpCode:1004", because it is
        // appended as it stands.
        var b = Session(who);
        b.Get("EmpReqHome.aspx?cl=" + Enc("training"));
        b.Get(b.Document.GetElementById(P + "navApply").GetAttribute("href").TrimStart('/'));
        // The form's hidden fields lie inside it, as a browser posts them: no form tag the generated page nests in it ends it before them.
        Assert.True(b.Html.IndexOf("</form>") > b.Html.IndexOf("name=\"__EVENTVALIDATION\""));
        // The topic's autopostback fills the training list for that topic before anything is
        // saved.
        return b.Post(new Dictionary<string, string> { [N + "drpTrainingTopic"] = topic }, eventTarget: N + "drpTrainingTopic");
    }

    /// <summary>
    /// Posts topic "1", the chosen training and a fixed remark, so the database queries can find
    /// the row by its remark.
    /// </summary>
    static Browser Save(Browser b, string training) =>
        b.Post(new Dictionary<string, string> { [N + "drpTrainingTopic"] = "1", [N + "drpTrainingName"] = training, [N + "txtRemark"] = "Want to lead better" }, button: N + "btnSave");

    // The topic's open trainings, less the one he already asked for (Coaching Basics, in process).
    [Fact]
    public void EmployeeAppliesForATraining()
    {
        var b = Apply("employee&set=EmpCode:1004");
        // An empty first option plus training 1 only, so training 2, already requested, is left
        // out.
        Assert.Equal(new[] { "", "1" }, b.Document.QuerySelectorAll("#" + P + "drpTrainingName option").Select(o => o.GetAttribute("value")));
        Save(b, "1");
        Assert.Equal("/EmpReqHome.aspx?cl=" + Enc("training"), b.Url.PathAndQuery);
        var req = site.Scalar("HRDB", "SELECT ReqNo FROM TrainingRequest WHERE Emp_code = 1004 AND Remark = 'Want to lead better'");
        // The five fields are concatenated with spaces: topic, training, status 'I', editable 'Y'
        // and the mobile flag.
        Assert.Equal("1 1 I Y 1", site.Scalar("HRDB", "SELECT TopicId || ' ' || TR_ID || ' ' || AppStatus || ' ' || IsEditable || ' ' || IsCallfromMobile FROM TrainingRequest WHERE ReqNo = $r", ("$r", req)));
        // Module 2 is the training workflow; action 0 opens it with the approver list.
        Assert.Equal("0 ,1005,", site.Scalar("HRDB", "SELECT Action_ID || ' ' || AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 2 AND App_ID = $r", ("$r", req)));
    }

    [Fact]
    public void TheRequestIsMailedToTheApprover()
    {
        try
        {
            // The default employee session asks for training 2.
            Save(Apply("employee"), "2");
            var mail = site.LastMail();
            Assert.Contains("To: anita.sharma@acme.example", mail);
            Assert.Contains("Ravi Kumar (EMP1001) has requested the training Coaching Basics", mail);
        }
        finally
        {
            // The workflow rows go first because their subquery finds the request numbers through
            // the TrainingRequest rows the next statement deletes.
            site.Scalar("HRDB", "DELETE FROM WorkFlow_Log WHERE WorkModule_ID = 2 AND App_ID IN (SELECT ReqNo FROM TrainingRequest WHERE Emp_code = 1001 AND Remark = 'Want to lead better')");
            site.Scalar("HRDB", "DELETE FROM TrainingRequest WHERE Emp_code = 1001 AND Remark = 'Want to lead better'");
        }
    }

    [Fact]
    public void ApplyingNeedsApprovers()
    {
        // This page reports the refusal in lblErr, not lblErrMsg.
        Assert.Equal("* Approvers are not defined for you, Contact your administrator.", Save(Apply("hr"), "1").Text(P + "lblErr"));
        // Employee code 1003 must have no request written after the refusal.
        Assert.Equal(0L, site.Scalar("HRDB", "SELECT COUNT(*) FROM TrainingRequest WHERE Emp_code = 1003"));
    }

    /// <summary>
    /// Opens an approver list as the given employee, with the list name encoded into rp.
    /// </summary>
    Browser Approvals(string who, string list) => Session("manager&set=EmpCode:" + who).Get("Training/TrainingApproveList.aspx?rp=" + Enc(list));

    /// <summary>
    /// The name prefix of the row whose hidden hdnReqNo holds reqNo; First throws when no row has
    /// it.
    /// </summary>
    static string Item(Browser b, string reqNo) => b.Document.QuerySelectorAll("[name$=hdnReqNo]").First(h => h.GetAttribute("value") == reqNo).GetAttribute("name").Replace("$hdnReqNo", "");

    /// <summary>
    /// Finds a row's control by id prefix and returns its trimmed text, or null when it is absent.
    /// </summary>
    static string In(Browser b, string item, string id) => b.Document.QuerySelector("[id^=" + item.Replace('$', '_') + "_" + id + "]")?.TextContent.Trim();

    [Fact]
    public void ApproverApprovesTheSelectedRequest()
    {
        var b = Approvals("1005", "Recent Applications");
        string item = Item(b, "2601");
        Assert.Equal(("Suresh Rao", "L", "Coaching Basics", "Storekeeper"), (In(b, item, "lblEmp_Name"), In(b, item, "lblTrainingType"), In(b, item, "lblTR_NAME"), In(b, item, "lblDesigName")));
        // Request 2602 is shown, but its checkbox is disabled, so it cannot be ticked.
        Assert.NotNull(b.Document.QuerySelector("[id^=" + Item(b, "2602").Replace('$', '_') + "_chkItem][disabled]"));
        // Ticks row 2601 and approves it with a remark in a single Save post.
        b.Post(new Dictionary<string, string> { [item + "$chkItem"] = "on", [N + "txtRemark"] = "Good fit", [N + "drpAppStatus"] = "A" }, button: N + "btnSave");
        Assert.Equal("/HodReqHome.aspx?cl=" + Enc("training"), b.Url.PathAndQuery);
        Assert.Equal("A Good fit 1005", site.Scalar("HRDB", "SELECT AppStatus || ' ' || AppRemark || ' ' || FinalApproverEmpCode FROM TrainingRequest WHERE ReqNo = 2601"));
        Assert.Equal("2 1005", site.Scalar("HRDB", "SELECT Action_ID || ' ' || Apr_Emp_Code_Actual FROM WorkFlow_Log WHERE WorkModule_ID = 2 AND App_ID = 2601"));
        // Approval also creates the employee's row for the training in TrainingTrans.
        Assert.Equal(1L, site.Scalar("HRDB", "SELECT COUNT(*) FROM TrainingTrans WHERE TR_ID = 2 AND Emp_code = 1004"));
    }

    // Acting needs a selection; the other lists only show (Anita's approved request of Ravi).
    [Fact]
    public void ApprovalNeedsASelectionAndOnlyRecentOnesAreActedOn()
    {
        var b = Approvals("1005", "Recent Applications");
        // A rejection with no row ticked is refused in lblMsg.
        Assert.Equal("* Please select a record", b.Post(new Dictionary<string, string> { [N + "drpAppStatus"] = "R" }, button: N + "btnSave").Text(P + "lblMsg"));
        b = Approvals("1002", "Approved Applications");
        // Employee 1002's approved list still shows the request and its remark, but the edit panel
        // is left out, so nothing there can be acted on.
        Assert.Equal(("Approved Applications", "Fire Safety"), (b.Text(P + "lblHeader"), In(b, Item(b, "2"), "lblTR_NAME")));
        Assert.Contains("Floor warden", b.Html);
        Assert.False(b.Has(P + "pnlEdit"));
    }

    // The training home's status links list his own requests (Training/TrainingReqList.aspx): Ravi's approved one, none rejected.
    [Fact]
    public void EmployeeListsHisRequestsByStatus()
    {
        var b = Session("employee").Get("EmpReqHome.aspx?cl=" + Enc("training"));
        // The rejected link is read first, because the next Get replaces the document it comes
        // from.
        string rejected = b.Document.GetElementById(P + "navRejected").GetAttribute("href").TrimStart('/');
        b.Get(b.Document.GetElementById(P + "navApproved").GetAttribute("href").TrimStart('/'));
        Assert.Equal("Approved Applications", b.Text(P + "lblHeader"));
        Assert.Equal(new[] { "Fire Safety" }, Names(b));
        Assert.Contains("Go ahead", b.Html);
        // Get returns the browser, so the rejected list's message is read straight from it.
        Assert.Equal("Details not found.", b.Get(rejected).Text(P + "lblMsg"));
    }

    // My trainings (Training/TrainingList.aspx): Vikram Das (1006) is invited to Coaching Basics, attended Fire Safety, and First Aid is locked (66_traininglist.sql).
    const string L = N + "ListView1$";

    Browser MyTrainings()
    {
        // Employee 1006 is the one whose trainings and TrainingTrans rows the tests below check.
        var b = Session("manager&set=EmpCode:1006");
        return b.Get("Training/TrainingList.aspx");
    }

    /// <summary>
    /// Texts of every element whose id contains lblTR_NAME, in page order.
    /// </summary>
    static string[] Names(Browser b) => b.Document.QuerySelectorAll("[id*=lblTR_NAME]").Select(e => e.TextContent).ToArray();

    // Newest invitation first; the attended row offers the step that is due, a locked one none; the attended filter narrows the list.
    [Fact]
    public void EmployeeListsAndFiltersHisTrainings()
    {
        var b = MyTrainings();
        Assert.Equal(new[] { "Coaching Basics", "Fire Safety", "First Aid" }, Names(b));
        // The second row (ctl02) carries the attended and commitment links with the suffix _1.
        Assert.Equal((true, true), (b.Has(P + "ListView1_ctl02_lnkAttended_1"), b.Has(P + "ListView1_ctl02_lnkCommitments_1")));
        // The third row (ctl03) is locked, so it has no attended link.
        Assert.False(b.Has(P + "ListView1_ctl03_lnkAttended_2"));
        // Posting the attended filter 'Y' keeps only the trainings marked attended.
        b.Post(new Dictionary<string, string> { [N + "cboAttened"] = "Y" }, eventTarget: N + "cboAttened");
        Assert.Equal(new[] { "Fire Safety" }, Names(b));
    }

    [Fact]
    public void EmployeeAcceptsAnInvitation()
    {
        // The first row's invitation link opens the acceptance form for that training.
        var b = MyTrainings().Post(eventTarget: L + "ctl01$lnkAccetInvitation");
        Assert.Equal("Coaching Basics", b.Text(P + "lblTrainingTitle"));
        // The willingness list calls the page script on change; ClientRulesOfTheTrainingForms runs
        // that script.
        Assert.Equal("CbowillingChange();", b.Document.GetElementById(P + "cboWilling").GetAttribute("onchange"));
        Assert.True(b.Has(P + "LinkButton2")); // the pre-training questionnaire
        // Saving 'Y' is stored as the employee's willingness on the training's TrainingTrans row.
        b.Post(new Dictionary<string, string> { [N + "cboWilling"] = "Y" }, button: N + "btnSave");
        Assert.Equal("Saved successfully.", b.Text(P + "lblMsg"));
        Assert.Equal("Y", site.Scalar("HRDB", "SELECT TT_WILLING FROM TrainingTrans WHERE TR_ID = 2 AND Emp_code = 1006"));
    }

    [Fact]
    public void EmployeeRecordsAttendanceAndFeedback()
    {
        // Opens the attended form of the second row, training 3.
        var b = MyTrainings().Post(eventTarget: L + "ctl02$lnkAttended");
        // Attendance and feedback are saved together in one post.
        b.Post(new Dictionary<string, string> { [N + "cboAttened1"] = "Y", [N + "txtFeedback"] = "Hands-on drill" }, button: N + "btnSave");
        Assert.Equal("Y Hands-on drill", site.Scalar("HRDB", "SELECT TT_ATTENDED || ' ' || TT_Feedback FROM TrainingTrans WHERE TR_ID = 3 AND Emp_code = 1006"));
    }

    [Fact]
    public void RemovingTheCertificateDeletesItsFile()
    {
        // The file is written under the output site folder, where the row's "~/TrainingDocs" path
        // is expected to resolve.
        var file = System.IO.Path.Combine(SiteFixture.Out, "site", "TrainingDocs", "1006_3_cert.pdf");
        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(file));
        System.IO.File.WriteAllText(file, "certificate");
        // Points the training row at the file so the form offers the delete icon.
        site.Scalar("HRDB", "UPDATE TrainingTrans SET TT_Doc = '~/TrainingDocs/1006_3_cert.pdf', TT_Certificate = 'cert.pdf' WHERE TR_ID = 3 AND Emp_code = 1006");
        var b = MyTrainings().Post(eventTarget: L + "ctl02$lnkAttended");
        // An image button posts as its name with .x and .y click coordinates, so this post stands
        // for a click on the delete icon.
        b.Post(new Dictionary<string, string> { [N + "imgDelFile1.x"] = "1", [N + "imgDelFile1.y"] = "1" });
        Assert.Equal(0L, site.Scalar("HRDB", "SELECT COUNT(*) FROM TrainingTrans WHERE TR_ID = 3 AND Emp_code = 1006 AND TT_Doc IS NOT NULL"));
        // Removing the certificate clears the row's path and also deletes the file from disk.
        Assert.False(System.IO.File.Exists(file));
    }

    // "Click here" (its script opens the modal) loads the training's feedback sheet into the modal, shown again after the postback; the answers are kept for the training.
    [Fact]
    public void EmployeeAnswersTheTrainingsFeedbackSheet()
    {
        try
        {
            var b = MyTrainings().Post(eventTarget: L + "ctl02$lnkAttended");
            // LinkButton1's onclick runs the page script; the postback below loads the
            // questionnaire.
            Assert.Equal("Linkbutton1();", b.Document.GetElementById(P + "LinkButton1").GetAttribute("onclick"));
            b.Post(eventTarget: N + "LinkButton1");
            Assert.Equal("Fire Safety feedback", b.Text(P + "QList1_lblQTitle"));
            // The page sends script to show the modal again after the postback.
            Assert.Contains("AjaxControlToolkit.show(\"" + P + "LinkButton4\")", b.Html);
            // Each radio group posts the chosen answer id under its question's name within QList1.
            b.Post(new Dictionary<string, string> { [N + "QList1$rdoQ66021"] = "660211", [N + "QList1$rdoQ66022"] = "660221" }, button: N + "QList1$btnSaveAnswers");
            Assert.Equal("Your answers are saved.", b.Text(P + "lblMsg"));
            // group_concat joins the answers as question:answer pairs separated by semicolons, all
            // for sheet 6602 and training 3.
            Assert.Equal("66021:660211;66022:660221", site.Scalar("HRDB", "SELECT group_concat(Que_id || ':' || Ans_id, ';') FROM EmpSurveyAnswer WHERE Emp_code = 1006 AND Qsheet_id = 6602 AND TransId = 3"));
            // Opening the sheet again shows no save button once the answers are kept.
            Assert.False(MyTrainings().Post(eventTarget: L + "ctl02$lnkAttended").Post(eventTarget: N + "LinkButton1").Has(P + "QList1_btnSaveAnswers"));
        }
        finally { site.Scalar("HRDB", "DELETE FROM EmpSurveyAnswer WHERE Emp_code = 1006"); }
    }

    // The filter icon's script opens the form and notes it in hdnIsFilterVisible, which keeps it open across the filters' postbacks.
    [Fact]
    public void TheFilterFormOpensAndFilters()
    {
        var b = MyTrainings();
        Assert.Equal("toggleFilterForm();", b.Document.QuerySelector(".custFilter").GetAttribute("onclick"));
        // Takes the last word of the trimmed inline style, which must be "none" while the form is
        // hidden.
        Assert.Equal("none", b.Document.GetElementById(P + "filterForm").GetAttribute("style").TrimEnd(';', ' ').Split(' ').Last());
        string shown = site.Node("{filterForm:{style:{display:'none'}},hdnIsFilterVisible:{value:''}}", "toggleFilterForm();process.stdout.write(els.filterForm.style.display+' '+els.hdnIsFilterVisible.value)");
        Assert.Equal("block Y", shown);
        // Posting the flag "Y" with the topic change keeps the form open while topic 2 narrows the
        // list.
        b.Post(new Dictionary<string, string> { [N + "hdnIsFilterVisible"] = "Y", [N + "cboTrainingTopic"] = "2" }, eventTarget: N + "cboTrainingTopic");
        Assert.Equal(new[] { "Fire Safety", "First Aid" }, Names(b));
        Assert.Equal("Y", b.Document.GetElementById(P + "hdnIsFilterVisible").GetAttribute("value"));
    }

    // Commitments need both dates, the deadline not before the commitment; the pre-training link follows the willingness.
    [Fact]
    public void ClientRulesOfTheTrainingForms()
    {
        var b = MyTrainings();
        // With the deadline empty, ValidateCommit must raise an alert, and the output then starts
        // with "alert:".
        Assert.StartsWith("alert:", site.Node("{txtCommitDt:{value:'01/03/2026'},txtdedlineDt:{value:''}}", "ValidateCommit()"));
        // A deadline one day before the commitment is refused the same way.
        Assert.StartsWith("alert:", site.Node("{txtCommitDt:{value:'01/03/2026'},txtdedlineDt:{value:'28/02/2026'}}", "ValidateCommit()"));
        // A deadline later than the commitment passes, and ValidateCommit returns true.
        Assert.Equal("true", site.Node("{txtCommitDt:{value:'01/03/2026'},txtdedlineDt:{value:'30/04/2026'}}", "process.stdout.write(''+ValidateCommit())"));
        // The pre-training link is shown ("inline") for 'Y' and hidden ("none") once the value is
        // changed to 'N'.
        Assert.Equal("inline none", site.Node("{cboWilling:{value:'Y'},BodyContentPlaceHolder_LinkButton2:{style:{}}}",
            "CbowillingChange();const a=els.BodyContentPlaceHolder_LinkButton2.style.display;els.cboWilling.value='N';CbowillingChange();process.stdout.write(a+' '+els.BodyContentPlaceHolder_LinkButton2.style.display)"));
    }

    // Saved with their dates; Clear closes the form without saving.
    [Fact]
    public void EmployeeSavesAndClearsCommitments()
    {
        // Opens the commitments form of the second row, training 3.
        var b = MyTrainings().Post(eventTarget: L + "ctl02$lnkCommitments");
        b.Post(new Dictionary<string, string> { [N + "txtCommitDt"] = "01/03/2026", [N + "txtdedlineDt"] = "30/04/2026", [N + "txtCommitNote"] = "Run a drill" }, button: N + "btnSave");
        // The first ten characters of each stored date give the year-month-day part; the posted
        // dates are day-first.
        Assert.Equal("2026-03-01 2026-04-30 Run a drill", site.Scalar("HRDB", "SELECT substr(TT_CommitDt, 1, 10) || ' ' || substr(TT_DeadlineDt, 1, 10) || ' ' || TT_CommitNote FROM TrainingTrans WHERE TR_ID = 3 AND Emp_code = 1006"));
        // Reopens the form, changes the note and presses Clear; Clear must close the form without
        // saving the change.
        b.Post(eventTarget: L + "ctl02$lnkCommitments").Post(new Dictionary<string, string> { [N + "txtCommitNote"] = "Changed" }, button: N + "btnClear");
        // The note box is gone from the page, so the form closed.
        Assert.False(b.Has(P + "txtCommitNote"));
        // The stored note is still the one saved before Clear.
        Assert.Equal("Run a drill", site.Scalar("HRDB", "SELECT TT_CommitNote FROM TrainingTrans WHERE TR_ID = 3 AND Emp_code = 1006"));
    }
}
