/*
 * Covers the weekly timesheet pages: choosing a week, submitting it to the approver, adding daily
 * entries and listing them, each run as an employee through a scripted browser. Open logs in as an
 * employee code (1081 by default) and loads a page, Pick posts the week list's autopostback, and
 * Options reads a dropdown's texts. Assertions read both the rendered pages and HRDB rows through
 * site.Scalar. Tests that insert rows or switch the ValidTimeTS setting undo it in finally blocks,
 * since other tests read the same tables.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Site;
using Xunit;

// Neha Joshi (1081, Database/HRDB/81_timesheet.sql): week 1 has her sheet 8101 with six entries, week 2 her empty sheet 8102, weeks 3 and 4 (deactivated) none.
[Collection("site")]
public class TimeSheetTests
{
    readonly SiteFixture site;
    public TimeSheetTests(SiteFixture site) { this.site = site; }

    const string P = "ctl00_BodyContentPlaceHolder_", N = "ctl00$BodyContentPlaceHolder$";

    /// <summary>
    /// Base64 of the UTF-8 bytes with only the '=' padding dropped; unlike the other test classes
    /// it keeps '+' and '/'.
    /// </summary>
    static string Enc(string s) => Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd('=');

    /// <summary>
    /// Every page here is opened as an employee, with emp overriding the employee code.
    /// </summary>
    Browser Open(string page, string emp = "1081")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee&set=EmpCode:" + emp);
        return b.Get(page);
    }

    // Picks a week: the list posts back.
    static Browser Pick(Browser b, string sheet) => b.Post(new Dictionary<string, string> { [N + "drpTimeSheet"] = sheet }, eventTarget: N + "drpTimeSheet");

    /// <summary>
    /// Returns the visible texts of the options, in page order.
    /// </summary>
    static string[] Options(Browser b, string id) => b.Document.GetElementById(P + id).QuerySelectorAll("option").Select(o => o.TextContent).ToArray();

    /// <summary>
    /// Today moved by offset days, as day, month abbreviation and two-digit year; with no culture
    /// given, the month name follows the current culture.
    /// </summary>
    static string Day(int offset) => DateTime.Today.AddDays(offset).ToString("dd-MMM-yy");

    [Fact]
    public void ChooseWeekAddsTheEmployeesSheet()
    {
        // cl carries the encoded mode, "Add" here and "Submit" in the submit tests, and the page
        // changes its caption and button to match.
        var b = Open("Atten/AddTimeSheet.aspx?cl=" + Enc("Add"));
        Assert.Equal("Choose Week", b.Text(P + "lblHeader"));
        // Only weeks without a sheet for this employee are offered, so weeks 1 and 2, which
        // already have sheets, are missing.
        Assert.Equal(new[] { "Select", "Week 3", "Week 4" }, Options(b, "drpTimeSheet"));
        b = Pick(b, "813");
        // Picking week 3 fills the date range from today to six days ahead.
        Assert.Equal(Day(0), b.Document.GetElementById(P + "txtFromDate").GetAttribute("value"));
        Assert.Equal(Day(6), b.Document.GetElementById(P + "txtToDate").GetAttribute("value"));
        try
        {
            b = b.Post(button: N + "btnSave");
            Assert.EndsWith("/EmpReqHome.aspx?cl=" + Enc("timesheet"), b.Url.ToString());
            // A new sheet starts in process ('I') and not yet submitted (0), concatenated here as
            // "I0".
            Assert.Equal("I0", site.Scalar("HRDB", "SELECT AppStatus || SubmitToHOD1 FROM TimeSheetMast WHERE emp_code = 1081 AND Sheet_id = 813"));
            // Once week 3 has a sheet, a fresh page no longer offers it.
            Assert.Equal(new[] { "Select", "Week 4" }, Options(Open("Atten/AddTimeSheet.aspx?cl=" + Enc("Add")), "drpTimeSheet"));
        }
        finally
        {
            // Deleting the sheet keeps week 3 free for the next run.
            site.Scalar("HRDB", "DELETE FROM TimeSheetMast WHERE emp_code = 1081 AND Sheet_id = 813");
        }
    }

    [Fact]
    public void ADeactivatedWeekOrAnEmployeeWithoutApproversAddsNothing()
    {
        // Week 4 (814) is offered but deactivated, so picking it shows an error and disables Save.
        var b = Pick(Open("Atten/AddTimeSheet.aspx?cl=" + Enc("Add")), "814");
        Assert.Equal("Selected Time sheet is Deactive", b.Text(P + "lblErrMsg"));
        Assert.True(b.Document.GetElementById(P + "btnSave").HasAttribute("disabled"));
        // Employee 1003 has no approvers, so saving week 3 is refused and no sheet is written for
        // that code.
        b = Pick(Open("Atten/AddTimeSheet.aspx?cl=" + Enc("Add"), "1003"), "813").Post(button: N + "btnSave");
        Assert.Equal("* Approvers are not defined for you, Contact your administrator.", b.Text(P + "lblErrMsg"));
        Assert.Equal(0L, site.Scalar("HRDB", "SELECT COUNT(*) FROM TimeSheetMast WHERE emp_code = 1003"));
    }

    [Fact]
    public void SubmitSendsTheWeekToTheApprover()
    {
        // Sheet 811 is week 1, which has existing entries, so it can be submitted.
        var b = Pick(Open("Atten/AddTimeSheet.aspx?cl=" + Enc("Submit")), "811");
        Assert.Equal("Submit", b.Document.GetElementById(P + "btnSave").GetAttribute("value"));
        // Counts the rendered entry rows by their project label.
        Assert.Equal(5, b.Document.QuerySelectorAll("[id*=lblMasterName]").Length);
        try
        {
            b = b.Post(button: N + "btnSave");
            Assert.EndsWith("/EmpReqHome.aspx?cl=" + Enc("timesheet"), b.Url.ToString());
            // SubmitToHOD1 turns to 1 on sheet 8101, the master row behind week 1.
            Assert.Equal(1L, site.Scalar("HRDB", "SELECT SubmitToHOD1 FROM TimeSheetMast WHERE SheetMastId = 8101"));
            // Module 12 is the timesheet workflow; action 0 opens it with the approver list
            // wrapped in commas.
            Assert.Equal(",1082,", site.Scalar("HRDB", "SELECT AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 12 AND App_ID = 8101 AND Action_ID = 0"));
            var mail = site.LastMail();
            Assert.Contains("To: arjun.mehta@acme.example", mail);
            // The mail gives the week's range, fourteen days back to eight days back, seven days
            // in all.
            Assert.Contains("has submitted the time sheet from " + Day(-14) + " to " + Day(-8), mail);
        }
        finally
        {
            // Resets the flag and clears every module 12 log row, so the sheet can be submitted
            // again in another test.
            site.Scalar("HRDB", "UPDATE TimeSheetMast SET SubmitToHOD1 = 0 WHERE SheetMastId = 8101");
            site.Scalar("HRDB", "DELETE FROM WorkFlow_Log WHERE WorkModule_ID = 12");
        }
    }

    [Fact]
    public void SubmitNeedsHoursAndNoMoreThanTheAttendedOnes()
    {
        // Week 2 (812) has no entries, so it fails the work-hours check.
        var b = Pick(Open("Atten/AddTimeSheet.aspx?cl=" + Enc("Submit")), "812").Post(button: N + "btnSave");
        Assert.Equal("* Timesheet is not valid for submission, please check work hours.", b.Text(P + "lblErrMsg"));
        // ValidTimeTS = 'Y' holds entries to the attended hours; the update touches every setup
        // row, so the finally block sets it back to 'N'.
        site.Scalar("HRDB", "UPDATE TimeSheetSetup SET ValidTimeTS = 'Y'");
        try
        {
            b = Pick(Open("Atten/AddTimeSheet.aspx?cl=" + Enc("Submit")), "811").Post(button: N + "btnSave");
            // With the check on, week 1 is refused on its first day, and the expected message runs
            // the date straight into the following text.
            Assert.Equal("For date : " + Day(-14) + "Total hours can not be greater than actual hours.", b.Text(P + "lblErrMsg"));
            Assert.Equal(0L, site.Scalar("HRDB", "SELECT SubmitToHOD1 FROM TimeSheetMast WHERE SheetMastId = 8101"));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE TimeSheetSetup SET ValidTimeTS = 'N'");
        }
    }

    // A day's entry on week 2: the date posts back and shows the day's attendance, then the entry is saved.
    Browser Entry(string date, string from, string to, string hours)
    {
        // Each call starts on a new page and picks week 2, so the entries it posts go to sheet
        // 8102.
        var b = Pick(Open("Atten/AddTimeSheetDailyDetails.aspx"), "812");
        // The date's autopostback has to come before the save so the page loads that day's
        // attendance.
        b = b.Post(new Dictionary<string, string> { [N + "txtActualDate"] = date }, eventTarget: N + "txtActualDate");
        return b.Post(new Dictionary<string, string> { [N + "drpProjectList"] = "8102", [N + "txtFromTime"] = from, [N + "txtToTime"] = to, [N + "txtNumericWorkHours"] = hours,
            [N + "txtTSRemark"] = "Push notifications" }, button: N + "btnSave");
    }

    [Fact]
    public void AddDailyProgressSavesAnEntry()
    {
        // The same page lists the weeks that already have sheets, the reverse of the Add page's
        // list.
        var b = Pick(Open("Atten/AddTimeSheetDailyDetails.aspx"), "812");
        Assert.Equal(new[] { "Select", "Week 1", "Week 2" }, Options(b, "drpTimeSheet"));
        Assert.Equal(new[] { "Select", "Internal Tools", "Mobile App", "Website Redesign" }, Options(b, "drpProjectList")); // Data Migration is inactive
        try
        {
            // 10:00 to 12:30 is 2.5 hours, matching the hours posted with it.
            b = Entry(Day(-3), "10:00", "12:30", "2.5");
            Assert.EndsWith("/EmpReqHome.aspx?cl=" + Enc("timesheet"), b.Url.ToString());
            Assert.Equal("8102 2.5 Push notifications", site.Scalar("HRDB", "SELECT ProjId || ' ' || workHrs || ' ' || TSRemark FROM TimeSheetMastList WHERE SheetMastId = 8102"));
            // 12:00 to 13:00 overlaps the 10:00 to 12:30 entry saved just before, so it is
            // refused.
            Assert.Equal("* Time range for the entry is already added.", Entry(Day(-3), "12:00", "13:00", "1").Text(P + "lblErrMsg"));
            // Ten days back falls outside week 2, which is checked before any overlap.
            Assert.Equal("* Please select a date in proper range.", Entry(Day(-10), "10:00", "11:00", "1").Text(P + "lblErrMsg"));
        }
        finally
        {
            // Removes every entry on sheet 8102, which starts with none, so the other tests see it
            // empty again.
            site.Scalar("HRDB", "DELETE FROM TimeSheetMastList WHERE SheetMastId = 8102");
        }
    }

    // With entries held to the day's attended hours (ValidTimeTS), a day without attendance allows none, not those of the day chosen before it (8 on day -14, none on -12).
    [Fact]
    public void DailyEntryOnADayWithoutAttendanceGetsNoHoursOfTheDayChosenBefore()
    {
        site.Scalar("HRDB", "UPDATE TimeSheetSetup SET ValidTimeTS = 'Y'");
        try
        {
            var b = Pick(Open("Atten/AddTimeSheetDailyDetails.aspx"), "811");
            // The dates are posted one after another on the same page, so the second postback must
            // replace the hours loaded for the first.
            foreach (var day in new[] { Day(-14), Day(-12) }) b = b.Post(new Dictionary<string, string> { [N + "txtActualDate"] = day }, eventTarget: N + "txtActualDate");
            // Half an hour is posted on a day with no attendance, so with the check on it must be
            // refused.
            b = b.Post(new Dictionary<string, string> { [N + "drpProjectList"] = "8102", [N + "txtFromTime"] = "19:00", [N + "txtToTime"] = "19:30", [N + "txtNumericWorkHours"] = "0.5" }, button: N + "btnSave");
            Assert.Equal("* Work hours can not be greater than Actual work hours", b.Text(P + "lblErrMsg"));
        }
        finally
        {
            site.Scalar("HRDB", "UPDATE TimeSheetSetup SET ValidTimeTS = 'N'");
            // Deletes the half-hour entry in case the save went through.
            site.Scalar("HRDB", "DELETE FROM TimeSheetMastList WHERE SheetMastId = 8101 AND workHrs = 0.5");
        }
    }

    [Fact]
    public void DailyEntryFiltersProjectsByGroupAccounts()
    {
        // btnShowFilter shows the group account filters above the project list.
        var b = Pick(Open("Atten/AddTimeSheetDailyDetails.aspx"), "812").Post(button: N + "btnShowFilter");
        Assert.Equal("Client", b.Text(P + "lblGroupAccNo1"));
        Assert.Equal(new[] { "", "ACME - Acme Corp", "GLOBEX - Globex Ltd" }, Options(b, "drpGroupAccNo1"));
        // Choosing a level-1 account posts back, which fills the level-2 list and narrows the
        // project list to that account.
        b = b.Post(new Dictionary<string, string> { [N + "drpGroupAccNo1"] = "ACME" }, eventTarget: N + "drpGroupAccNo1");
        Assert.Equal(new[] { "", "Build - Build phase", "Design - Design phase" }, Options(b, "drpGroupAccNo2"));
        Assert.Equal(new[] { "Select", "Mobile App", "Website Redesign" }, Options(b, "drpProjectList"));
    }

    [Fact]
    public void DetailsListShowsTheWeeksEntriesByProjectAndDate()
    {
        // Week 1 (811) with its first day in the from-date box.
        var b = Pick(Open("Atten/TimeSheetDailyDetailsList.aspx"), "811");
        Assert.Equal(Day(-14), b.Document.GetElementById(P + "txtFromDate").GetAttribute("value"));
        // The project names appear cut to their first ten characters, in list order.
        Assert.Equal(new[] { "Website Re", "Mobile App", "Website Re", "Internal T", "Mobile App" }, b.Document.QuerySelectorAll("[id*=lblMasterName]").Select(e => e.TextContent));
        Assert.True(b.Has(P + "ListView1_divPager"));
        b = b.Post(new Dictionary<string, string> { [N + "drpProjectList"] = "8101" }, eventTarget: N + "drpProjectList");
        // Filtering to project 8101 leaves three entries; OrderBy sorts the hour texts so the
        // check does not depend on row order.
        Assert.Equal(new[] { "4.00", "7.00", "8.00" }, b.Document.QuerySelectorAll("[id*=lblworkHrs]").Select(e => e.TextContent).OrderBy(x => x));
        b = b.Post(new Dictionary<string, string> { [N + "txtActualDate"] = Day(-13) }, eventTarget: N + "txtActualDate");
        // Adding the date filter on top of the project filter leaves that project's single entry
        // for the day.
        Assert.Equal(new[] { "8.00" }, b.Document.QuerySelectorAll("[id*=lblworkHrs]").Select(e => e.TextContent));
    }
}
