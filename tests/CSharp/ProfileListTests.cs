/*
 * Covers the employee profile pages. Read-only lists (languages, skills, family, nominees,
 * experience) are compared as flattened text. Edit pages are checked through the change requests
 * their saves queue in EmpInfoEditReq and EmpInfoEditReqDtl. Request is the shared path for edits:
 * it records the highest ReqId, posts the form with the changes and any ticked boxes, runs an
 * optional check on the resulting page, and returns employee 1001's pending fields as
 * ControlName=value pairs. Afterwards it deletes every request row above the recorded id. Refusal
 * tests expect an empty result, meaning nothing was queued.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Text.RegularExpressions;
using Site;
using Xunit;

[Collection("site")]
public class ProfileListTests
{
    readonly SiteFixture site;
    public ProfileListTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// Posted-name prefix for controls inside FormView1. Update is the page-level button, while
    /// ContactInfoEdit is saved with the button inside the form.
    /// </summary>
    const string Form = "ctl00$BodyContentPlaceHolder$FormView1$";
    const string Update = "ctl00$BodyContentPlaceHolder$btnUpdate";

    Browser Open(string who, string path)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get(path);
    }

    // The page's text without tags, as one line.
    static string Text(Browser b) => WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(Regex.Replace(b.Html, "<script.*?</script>", "", RegexOptions.Singleline), "<[^>]+>", " "), @"\s+", " "));

    [Theory]
    [InlineData("LanguageInfo.aspx", "Languages Fluency Competency English Write Excellent Hindi Speak Very Good Marathi Read Good Self Service")]
    [InlineData("SkillsInfo.aspx", "Skill Experience Competency Negotiation 4.50 Very Good Excel & Reports 2.00 Good Self Service")]
    [InlineData("SelfService/FamilyDetails.aspx", "Name Relation Aadhaar No. Meera Kumar Spouse 234567890123 Arjun Kumar Son 345678901234 Self Service")]
    [InlineData("SelfService/nomineeDetails.aspx", "Meera Kumar Relation : Spouse PF Percentage : 60.00% Nom. Type : PF Nom. SubType : EPF Arjun Kumar Relation : Son PF Percentage : 40.00%")]
    [InlineData("SelfService/PreviousExp.aspx", "Company Name: Bright Traders Address : 12 Market Road Andheri Mumbai Joining Date : 01/07/2016 Left Date : 15/05/2020 Designation : Sales Trainee Company Name: Coastal Foods Pune Joining Date : 10/01/2014")]
    public void ListShowsTheEmployeesRows(string path, string rows)
    {
        // The expected text is one phrase, so the rendered columns must appear in this order and
        // with this spacing.
        Assert.Contains(rows, Text(Open("employee", path)));
    }

    [Fact]
    public void ManagerDeskShowsTheEmployeesListAndAnEmptyOneSaysSo()
    {
        Assert.Contains("Meera Kumar Spouse 234567890123", Text(Open("manager", "SelfService/FamilyDetails.aspx?MgrDesk=MTAwMQ"))); // EncodeData("1001")
        Assert.Equal("No details available", Open("manager", "SelfService/FamilyDetails.aspx").Text("ctl00_BodyContentPlaceHolder_lblMsg"));
    }

    // Posts the edit page's form with the changes; the fields of the request it sent ("" when none), then removes the request.
    string Request(string path, int module, Dictionary<string, string> changes, Action<Browser> check = null, string button = Update)
    {
        // IFNULL turns an empty table into 0, so the ReqId > $b filters below still hold.
        object before = site.Scalar("HRDB", "SELECT IFNULL(MAX(ReqId), 0) FROM EmpInfoEditReq");
        try
        {
            var b = Open("employee", path);
            // TryAdd keeps any value the test set for a box, such as chk7, and only adds ticked
            // boxes the test left unmentioned.
            foreach (var box in b.Document.QuerySelectorAll("input[type=checkbox][checked]")) changes.TryAdd(box.GetAttribute("name"), "on"); // as a browser posts a ticked box
            b.Post(changes, button);
            check?.Invoke(b);
            // Counts only pending (P) requests newer than the recorded id. A module of 0 turns the
            // ModuleId filter off, and when no rows match the result is "".
            return Convert.ToString(site.Scalar("HRDB", "SELECT group_concat(d.ControlName || '=' || d.fldValue, ';') FROM EmpInfoEditReqDtl d JOIN EmpInfoEditReq q ON q.ReqId = d.ReqId "
                + "WHERE q.ReqId > $b AND q.emp_code = 1001 AND ($m = 0 OR q.ModuleId = $m) AND q.ApproveFlag = 'P'", ("$b", before), ("$m", module))) ?? "";
        }
        finally
        {
            // Details are deleted before their headers. Both deletes remove whatever this call
            // queued, whether the assertions passed or not.
            site.Scalar("HRDB", "DELETE FROM EmpInfoEditReqDtl WHERE ReqId > $b", ("$b", before));
            site.Scalar("HRDB", "DELETE FROM EmpInfoEditReq WHERE ReqId > $b", ("$b", before));
        }
    }

    [Fact]
    public void ContactInfoEditSendsTheChangesForApprovalWithAadhaarEncoded()
    {
        string fields = Request("SelfService/ContactInfoEdit.aspx", 1,
            new() { [Form + "txt1"] = "Opp. Oval Maidan", [Form + "txt7"] = "9812345678", [Form + "ddl10"] = "D", [Form + "txt13"] = "234567890123" },
            b => Assert.EndsWith("/EmpProf.aspx", b.Url.AbsolutePath), Form + "btnUpdate");
        // Only the four changed fields are queued, and the Aadhaar value is stored in a
        // transformed form rather than as the twelve digits entered.
        Assert.Equal("loc_add2=Opp. Oval Maidan;mob_tel=9812345678;marital_status=D;aadharno_new=MNOPQRSTKLMN", fields);
    }

    [Fact]
    public void ContactInfoEditCaptionsEachField()
    {
        string text = Text(Open("employee", "SelfService/ContactInfoEdit.aspx"));
        Assert.Contains("Local PIN", text);
        Assert.Contains("Permanent PIN", text);
        // The raw field name must not appear in the page text.
        Assert.DoesNotContain("p_pin", text);
    }

    /// <summary>
    /// Each row pairs one invalid value with its exact message. For example, 11 digits against the
    /// 10-digit mobile limit, 5 digits against Aadhaar's 12, and 4 digits against the 6-digit PIN.
    /// </summary>
    [Theory]
    [InlineData("txt8", "ravi.at.home", "* Invalid E-mail address.")]
    [InlineData("txt7", "98123456789", "Invalid user input for Mobile Tel No.. It must be less then or equal to 10 digits.")]
    [InlineData("txt13", "12345", "Invalid user input for Aadhaar Number. It must be 12 digits.")]
    [InlineData("txt2", "4000", "* Invalid user input for Local PIN. It must be 6 digits and should be number only.")]
    [InlineData("txt0", "12 <b>Drive</b>", "* Special characters are not allowed for Local Address 1")]
    public void ContactInfoEditRefusesAnInvalidValue(string field, string value, string message)
    {
        Assert.Equal("", Request("SelfService/ContactInfoEdit.aspx", 1, new() { [Form + field] = value },
            b => Assert.Equal(message, b.Text("ctl00_BodyContentPlaceHolder_FormView1_lblMsg")), Form + "btnUpdate"));
    }

    /// <summary>
    /// mod is passed to the page as given, and module is the ModuleId expected on the queued
    /// request. fields is matched as a substring, so other fields queued for the section do not
    /// break the check.
    /// </summary>
    [Theory]
    [InlineData("Mg", 2, "txt3", "Buddhist", "Religion=Buddhist")]
    [InlineData("MTg", 18, "txt2", "K7654321", "ForMem=0;Mem_id=0;PassportNo=K7654321")]
    [InlineData("MTg&For=MQ&FamMem=Mg", 18, "txt2", "M1122334", "ForMem=1;Mem_id=2;PassportNo=M1122334")]
    [InlineData("MTk", 19, "txt5", "Sedan", "ForMem=0;Mem_id=0;VehicleDet=Sedan")]
    public void PersonalDetailsEditSendsTheSectionsChangesForApproval(string mod, int module, string field, string value, string fields)
    {
        // The finally deletes family member 2's passport row for employee 1001, in case the run
        // created one.
        try
        {
            Assert.Contains(fields, Request("SelfService/EmpPersonalDetailsEdit.aspx?mod=" + mod, module, new() { [Form + field] = value }));
        }
        finally { site.Scalar("HRDB", "DELETE FROM PassportDetail_Family WHERE emp_code = 1001 AND Mem_id = 2"); }
    }

    /// <summary>
    /// Module 0 is passed below, so a request queued under any module would make the result
    /// non-empty.
    /// </summary>
    [Theory]
    [InlineData("Mg", "txt4", "2024-01-05", "Invalid date format. Date must be define in dd-MMM-yyyy format.")]
    [InlineData("Mg", "txt4", "05-Jan-2099", "Marriage date cannot be greater than today's date.")]
    [InlineData("MTc", "txt6", "2", "* No of child in Hostel can not be more than Children (For CED)")]
    [InlineData("MTg", "txt3", "01-Jan-2030", "Passport Issue Date cannot be greater than Passport Expiry Date.")]
    [InlineData("MTg", "txt3", "31-Feb-2024", "String was not recognized as a valid DateTime.")]
    [InlineData("MTg", "txt5", "Navi-Mumbai", "* Place of Issue should be Alphabetic")]
    [InlineData("MTk", "txt2", "", "License No. can not be blank.")]
    public void PersonalDetailsEditRefusesAnInvalidValue(string mod, string field, string value, string message)
    {
        Assert.Equal("", Request("SelfService/EmpPersonalDetailsEdit.aspx?mod=" + mod, 0, new() { [Form + field] = value },
            b => Assert.Equal(message, b.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"))));
    }

    [Fact]
    public void ImmigrationValuesCannotBeBlankedOnceGiven()
    {
        Assert.Equal("", Request("SelfService/EmpPersonalDetailsEdit.aspx?mod=MTg", 18, new() { [Form + "txt6"] = "" },
            b => Assert.Equal("For Immigration Status you can not keep blank value, Instead you can replace value", b.Text("ctl00_BodyContentPlaceHolder_FormView1_lblMsg"))));
    }

    [Fact]
    public void TaxRegimeChoiceGoesToTheCurrentFinancialYearsColumn()
    {
        // The financial year runs April to March, so three months back falls in the year it began.
        // Year 24 gives Taxregime_2425, and year 99 gives Taxregime_9900 because (99 + 1) % 100 is
        // 0.
        int year = DateTime.Today.AddMonths(-3).Year % 100; // April to March
        string column = "Taxregime_" + year.ToString("00") + ((year + 1) % 100).ToString("00");
        // The column is set to 0 first, so ticking chk7 queues a change to 1. The finally sets it
        // to 1.
        site.Scalar("HRDB", $"UPDATE EmpUserLogin SET {column} = 0 WHERE emp_code = 1001");
        try { Assert.Equal(column + "=1", Request("SelfService/EmpPersonalDetailsEdit.aspx?mod=MTc", 17, new() { [Form + "chk7"] = "on" })); }
        finally { site.Scalar("HRDB", $"UPDATE EmpUserLogin SET {column} = 1 WHERE emp_code = 1001"); }
    }

    [Fact]
    public void TaxEligibilityEditSendsTheChangeAndAllowsNoOtherWhileItIsPending()
    {
        // The parents' 80D options exclude each other: the page's own script (validateOneChk) unticks the others.
        var form = Open("employee", "SelfService/EmpPersonalDetailsEdit.aspx?mod=MTc");
        Assert.Equal("validateOneChk(this)", form.Document.GetElementById("ctl00_BodyContentPlaceHolder_FormView1_chk0").GetAttribute("onclick"));
        // Stubs three ticked boxes returned for the .onlyOneChk input selector and runs the
        // handler on the middle one. Only that box stays ticked.
        Assert.Equal("false true false", site.Node("{a:{checked:true},b:{checked:true},c:{checked:true}}",
            "document.querySelectorAll=s=>s=='.onlyOneChk input'?[els.a,els.b,els.c]:[];validateOneChk(els.b);process.stdout.write([els.a,els.b,els.c].map(c=>c.checked).join(' '))"));
        const string path = "SelfService/EmpPersonalDetailsEdit.aspx?cInfo=Y=RU&ed===MA&mod=MTc"; // the Self Service menu's link
        Assert.Equal("add80d=1", Request(path, 17, new() { [Form + "chk1"] = "on" }, b =>
        {
            // Runs inside the check, before Request's finally removes the queued request, so the
            // pending request still exists when the page is reopened.
            var again = b.Get(path);
            Assert.Equal("Tax Eligibility request is pending for approval, Contact your HR.", again.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
            Assert.False(again.Has("ctl00_BodyContentPlaceHolder_btnUpdate"));
        }));
    }
}
