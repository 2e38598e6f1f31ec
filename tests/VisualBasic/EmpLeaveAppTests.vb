' Drives the employee's leave form as employee 1001, whose approver is 1002, through server posts
' and through the form's own script. Server posts go through Save or plain posts. The script runs
' in node through RunScript, which writes the script's changes back into the page so the next post
' carries them. FreeDay picks dates inside the current leave period that hold no holiday and no
' pending or approved application. Tests that save applications record LastTransNo first and
' delete everything above it in Finally. Settings changed in WebUserSetup are reset the same way.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Net.Http
Imports System.Text.Json
Imports Site
Imports Xunit

' Leave/EmpLeaveApp.aspx (036): Ravi Kumar (1001) applies for leave, OD and CO+; his approver is Anita Sharma (1002). Balances (44_leaveapprove.sql):
' PL 12 opening, 2 taken, 1 encashed; SL 5; CL needs 2 days' notice and SL reaches 7 days back (36_leaveapp.sql); PL may not begin or end on a Sunday.
<Collection("site")>
Public Class EmpLeaveAppTests
    Private ReadOnly site As SiteFixture
    ''' <summary>
    ''' Body prefixes posted field names ("$" separators), while P prefixes element ids ("_"
    ''' separators).
    ''' </summary>
    Private Const Body As String = "ctl00$BodyContentPlaceHolder$"
    Private Const P As String = "ctl00_BodyContentPlaceHolder_"

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    Private Shared Function Enc(value As String) As String
        ' Query values are encoded as the page decodes them.
        Return SpineCommon.General.EncodeData(value)
    End Function

    Private Function Value(sql As String) As String
        Return Convert.ToString(site.Scalar("HRDB", sql))
    End Function

    ' The form of a leave (L) or OD (O) application, new or stored (trno), editable (ed 1) or not.
    Private Function Form(type As String, Optional trno As Integer = 0, Optional ed As String = "1", Optional odType As String = Nothing) As Browser
        Dim b = site.NewBrowser()
        b.Get("TestSession.aspx?as=employee")
        ' A trno of 0 opens a new form; odType selects the CO+ variant of the OD form.
        Return b.Get("Leave/EmpLeaveApp.aspx?LeaveAppType=" & Enc(type) & "&trno=" & Enc(trno.ToString()) & "&ed=" & Enc(ed) & If(odType Is Nothing, "", "&odtype=" & Enc(odType)))
    End Function

    ' Saves the form as its script leaves it: dates as dd-MMM-yy, the chosen leave (program type and company name), the days, a category.
    Private Shared Function Save(b As Browser, from As Date, [to] As Date, days As String, Optional type As String = "PL", Optional userType As String = "EL",
                                 Optional more As Dictionary(Of String, String) = Nothing) As Browser
        ' Dates go as dd-MMM-yy in the invariant culture, for example "05-Mar-24", matching what
        ' the script writes.
        Dim fields As New Dictionary(Of String, String) From {{Body & "txtFromDate", from.ToString("dd-MMM-yy", CultureInfo.InvariantCulture)},
            {Body & "txtToDate", [to].ToString("dd-MMM-yy", CultureInfo.InvariantCulture)}, {Body & "lblDays", days}, {Body & "txtRemark", "Family function"}}
        If type <> "" Then
            ' Both leave lists get the same program type, together with the company name of the
            ' leave and reason category 2; an empty type leaves these fields out.
            fields(Body & "dpUDLeaveType") = type : fields(Body & "dpLeaveType") = type : fields(Body & "hdnUserType") = userType : fields(Body & "drpLeaveReason") = "2"
        End If
        ' Entries in more are prefixed with Body and override the defaults, so a test can blank
        ' the category or change the remark.
        For Each f In If(more, New Dictionary(Of String, String))
            fields(Body & f.Key) = f.Value
        Next
        Return b.Post(fields, button:=Body & "btnSave")
    End Function

    ' The leave period that holds today (yyyyMM from and to, 44_leaveapprove.sql).
    Private Function Period() As String()
        Dim month = Today.ToString("yyyyMM")
        ' Months are compared as yyyyMM numbers. The period's first and last months come back as
        ' two strings, for example "202404" and "202503".
        Return Value("SELECT year1 || '|' || year2 FROM LeavePeriod WHERE CalNo = 1 AND year1 <= " & month & " AND year2 >= " & month).Split("|"c)
    End Function

    ' A working day of the current leave period (from tomorrow on, else back from yesterday) when Ravi has no holiday and no application, and that many days on.
    Private Function FreeDay(Optional after As Date = Nothing, Optional sunday As Boolean = False) As Date
        Dim p = Period()
        ' The period runs from the first day of its first month to the last day of its last month;
        ' "202503" plus a month, less a day, gives 31-Mar-2025.
        Dim first = Date.ParseExact(p(0), "yyyyMM", CultureInfo.InvariantCulture), last = Date.ParseExact(p(1), "yyyyMM", CultureInfo.InvariantCulture).AddMonths(1).AddDays(-1)
        ' Candidates run from tomorrow up to a year ahead, then from yesterday back a year, so
        ' today is never chosen.
        Dim days = Enumerable.Range(1, 366).Select(Function(n) Today.AddDays(n)).Concat(Enumerable.Range(1, 366).Select(Function(n) Today.AddDays(-n)))
        ' after defaults to Nothing, the earliest date, so any day passes that test. The sunday
        ' flag picks only Sundays or only other days. Each candidate costs one query, and First
        ' throws if no day qualifies.
        Return days.First(Function(d) d >= first AndAlso d <= last AndAlso d > after AndAlso (d.DayOfWeek = DayOfWeek.Sunday) = sunday AndAlso
            Value("SELECT (SELECT COUNT(*) FROM Holidays WHERE date(Dt) = '" & d.ToString("yyyy-MM-dd") & "') + (SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = 1001 " &
                  "AND AppStatus IN ('I', 'A') AND date(From_Date) <= '" & d.ToString("yyyy-MM-dd") & "' AND date(To_Date) >= '" & d.ToString("yyyy-MM-dd") & "')") = "0")
    End Function

    ' Removes the applications a test made.
    Private Sub Restore(lastTransNo As String)
        ' Workflow rows of modules 1, 3 and 4 (leave, OD and CO+, as the tests below read them) go
        ' first, then the applications above the recorded number.
        Value("DELETE FROM WorkFlow_Log WHERE WorkModule_ID IN (1, 3, 4) AND App_ID > " & lastTransNo)
        Value("DELETE FROM LeaveApp WHERE TransNo > " & lastTransNo)
    End Sub

    Private Function LastTransNo() As String
        Return Value("SELECT MAX(TransNo) FROM LeaveApp")
    End Function

    ' Runs the form's own script in node (FormScript.js) as a browser does: the served page must load MasterPg.js, which the site serves; each step sets a
    ' control (id after P, or the plain id; Nothing leaves it) and fires its served handler. What the script changed goes back into the page for the next post.
    Friend Function RunScript(b As Browser, ParamArray steps() As (id As String, value As String, handler As String)) As String()
        ' The form's script depends on MasterPg.js, so the served page must reference it.
        Assert.NotNull(b.Document.QuerySelector("script[src='/navbar_files/MasterPg.js']"))
        ' Steps may name a server control without its prefix; the prefixed id is used when the
        ' page has one.
        Dim full = Function(id As String) If(b.Has(P & id), P & id, id)
        ' Each element with an id is snapshotted: its value, its text for elements other than
        ' input and select, its disabled flag, its hidden state, its options and its inline change
        ' and click handlers.
        Dim elements = b.Document.QuerySelectorAll("[id]").Select(Function(e) New With {
            .id = e.Id, .tag = e.LocalName, .value = If(e.LocalName = "textarea", e.TextContent, If(e.GetAttribute("value"), "")),
            .text = If(e.LocalName = "input" OrElse e.LocalName = "select", "", e.TextContent), .disabled = e.HasAttribute("disabled"),
            .display = If(If(e.GetAttribute("style"), "").Replace(" ", "").Contains("display:none"), "none", ""),
            .options = e.QuerySelectorAll("option").Select(Function(o) New With {.value = If(o.GetAttribute("value"), o.TextContent), .text = o.TextContent.Trim(), .selected = o.HasAttribute("selected")}),
            .handlers = New Dictionary(Of String, String) From {{"onchange", e.GetAttribute("onchange")}, {"onclick", e.GetAttribute("onclick")}}})
        ' Base URL, path and cookie header let the script's page-method calls reach the site in
        ' this browser's session.
        Dim input = JsonSerializer.Serialize(New With {.base = site.BaseUrl, .path = b.Url.AbsolutePath, .cookie = b.Cookies.GetCookieHeader(b.Url), .elements = elements,
            .steps = steps.Select(Function(s) New With {.id = full(s.id), .value = s.value, .handler = s.handler})})
        Dim node = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("node", "tests/VisualBasic/FormScript.js") With {
            .WorkingDirectory = SiteFixture.Root, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        node.StandardInput.Write(input)
        ' Closing standard input ends the JSON for the script, which reads to the end before it
        ' runs.
        node.StandardInput.Close()
        ' Reading all output before parsing waits for the script to finish writing.
        Dim output = JsonDocument.Parse(node.StandardOutput.ReadToEnd()).RootElement
        Dim err As JsonElement
        ' An error reported by the script fails the test with its message.
        If output.TryGetProperty("error", err) Then Assert.Fail(err.GetString())
        For Each c In output.GetProperty("changed").EnumerateObject()
            Dim e = b.Document.GetElementById(c.Name), st = c.Value, v As JsonElement
            If st.TryGetProperty("disabled", v) Then If v.GetBoolean() Then e.SetAttribute("disabled", "disabled") Else e.RemoveAttribute("disabled")
            If st.TryGetProperty("display", v) Then e.SetAttribute("style", If(v.GetString() = "none", "display: none;", ""))
            ' Options come back as "text|value" pairs and rebuild the list; a later selected index
            ' of -1 leaves nothing selected.
            If st.TryGetProperty("options", v) Then e.InnerHtml = String.Join("", v.EnumerateArray().Select(Function(o) o.GetString().Split("|"c)).Select(
                Function(o) "<option value=""" & Net.WebUtility.HtmlEncode(o(1)) & """>" & Net.WebUtility.HtmlEncode(o(0)) & "</option>"))
            If e.LocalName = "select" Then
                For Each o In e.QuerySelectorAll("option") : o.RemoveAttribute("selected") : Next
                If st.GetProperty("index").GetInt32() >= 0 Then e.QuerySelectorAll("option")(st.GetProperty("index").GetInt32()).SetAttribute("selected", "selected")
            ElseIf st.TryGetProperty("value", v) Then
                ' A textarea keeps its value as content; other inputs keep it as an attribute.
                If e.LocalName = "textarea" Then e.TextContent = v.GetString() Else e.SetAttribute("value", v.GetString())
            ElseIf st.TryGetProperty("text", v) Then
                e.TextContent = v.GetString()
            End If
        Next
        ' One result per step, such as the handler's return value; "true" from btnSave's onclick
        ' means the script lets the post go ahead.
        Return output.GetProperty("results").EnumerateArray().Select(Function(r) r.GetString()).ToArray()
    End Function

    <Fact>
    Public Sub AppliesForLeaveThatGoesToTheApproverByMail()
        Dim last = LastTransNo()
        Try
            Dim b = Form("L")
            Assert.Equal("Leave", b.Text(P & "lblHeader"))
            Assert.Contains("EL", b.Text(P & "dpUDLeaveType"))
            ' PL shows 10 current (12 opening, less 2 taken) and 1 encashed.
            Assert.Equal("10|1", b.Text(P & "lblCurPL") & "|" & b.Text(P & "lblEnch_AdjPL"))
            ' The available balance is 9 less whatever is already applied and pending.
            Dim avail = 9 - CDbl(b.Text(P & "lblAppPL"))
            Assert.Equal(avail.ToString(), b.Text(P & "lblAvlbPL"))
            Dim d = FreeDay()
            Assert.EndsWith("/EmpReqHome.aspx", Save(b, d, d, "1").Url.AbsolutePath)
            Dim trno = LastTransNo()
            ' A leave stores "---" as LeaveType, with the program and company types, 1.0 day,
            ' status "I" and category 2.
            Assert.Equal("---|PL|EL|1.0|I|2", Value("SELECT LeaveType || '|' || AppType || '|' || UserAppType || '|' || App_Days || '|' || AppStatus || '|' || ReasonId FROM LeaveApp WHERE TransNo = " & trno))
            ' Stage 1 opens pending for the approver list ",1002,".
            Assert.Equal("1|0|,1002,", Value("SELECT w_Stage || '|' || Action_ID || '|' || AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID = " & trno))
            Dim mail = site.LastMail()
            Assert.Contains("To: anita.sharma@acme.example", mail)
            ' The mail to the approver gives available, applied and closing balances, for example
            ' 8, 1 and 7.
            Assert.Contains("Available balance: " & avail & ", applied: 1, closing balance: " & (avail - 1), mail)
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub AppliesForOutdoorDutyAndCoPlusOnAWeeklyOffOnly()
        ' The forms' own script counts the days (the OD and CO+ forms have no balance boxes) and passes Apply; CO+ counts the weekly off it is applied for.
        Dim apply = Function(b As Browser, day As Date, category As String, firstDay As String)
                        ' The script counts the days and its Save handler must return "true"
                        ' before the post.
                        Assert.Equal("true", RunScript(b, ("txtFromDate", Fmt(day), "onchange"), ("txtToDate", Fmt(day), "onchange"), ("dpType1", firstDay, "onchange"),
                                                       ("drpLeaveReason", category, "onchange"), ("btnSave", Nothing, "onclick")).Last())
                        ' Only the remark is added; dates, days and category come from the fields
                        ' the script left in the page.
                        Return b.Post(New Dictionary(Of String, String) From {{Body & "txtRemark", "Site visit"}}, button:=Body & "btnSave")
                    End Function
        Dim last = LastTransNo()
        Try
            Dim d = FreeDay()
            Assert.EndsWith("/EmpReqHome.aspx", apply(Form("O"), d, "3601", "Full").Url.AbsolutePath)
            ' An OD is stored with LeaveType "O" and goes to workflow module 3.
            Assert.Equal("O|1.0|3", Value("SELECT a.LeaveType || '|' || a.App_Days || '|' || w.WorkModule_ID FROM LeaveApp a INNER JOIN WorkFlow_Log w ON w.App_ID = a.TransNo AND w.WorkModule_ID IN (1, 3, 4) WHERE a.TransNo = " & LastTransNo()))

            Dim coPlus = Form("O", odType:="CO+")
            Assert.Equal("CO+", coPlus.Text(P & "lblHeader"))
            ' A CO+ on a working day is refused by the server.
            Assert.Equal("* CO+ can be applied only for a weekly off or holiday.", apply(coPlus, d, "3602", "Full").Text(P & "lblErrMsg"))
            Dim sunday = FreeDay(sunday:=True)
            ' A Sunday passes; the second Sunday below is another one, since FreeDay skips the day
            ' just applied for.
            Assert.EndsWith("/EmpReqHome.aspx", apply(Form("O", odType:="CO+"), sunday, "3602", "Full").Url.AbsolutePath)
            Dim saved = "SELECT a.AppType || '|' || a.COPlus || '|' || w.WorkModule_ID FROM LeaveApp a INNER JOIN WorkFlow_Log w ON w.App_ID = a.TransNo AND w.WorkModule_ID IN (1, 3, 4) WHERE a.TransNo = "
            Assert.Equal("CO+|1.0|4", Value(saved & LastTransNo()))
            Assert.EndsWith("/EmpReqHome.aspx", apply(Form("O", odType:="CO+"), FreeDay(sunday:=True), "3602", "Half").Url.AbsolutePath)
            ' A half first day stores 0.5 day in module 4.
            Assert.Equal("CO+|0.5|4", Value(saved & LastTransNo()))
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub OpensAStoredApplicationReadOnlyOrToEditAndSaveAgain()
        Dim last = LastTransNo()
        Try
            Dim d = FreeDay()
            ' The balance is read before saving so the edit form can be compared with it.
            Dim avail = Form("L").Text(P & "lblAvlbPL")
            Save(Form("L"), d, d, "1")
            Dim trno = CInt(LastTransNo())
            ' ed "0" shows the stored application with Save disabled.
            Dim view = Form("L", trno, "0")
            Assert.Equal(trno.ToString(), view.Text(P & "lblTransID"))
            Assert.Equal(d.ToString("dd-MMM-yy", CultureInfo.InvariantCulture), view.Document.GetElementById(P & "txtFromDate").GetAttribute("value"))
            Assert.True(view.Document.GetElementById(P & "btnSave").HasAttribute("disabled"))
            Dim edit = Form("L", trno, "1")
            ' The edit form leaves the application's own day out of the balance, so it matches the
            ' figure before saving.
            Assert.Equal(avail, edit.Text(P & "lblAvlbPL")) ' its own day left out
            Assert.EndsWith("/EmpReqHome.aspx", edit.Post(New Dictionary(Of String, String) From {{Body & "txtRemark", "Wedding"}}, button:=Body & "btnSave").Url.AbsolutePath)
            Assert.Equal("Wedding", Value("SELECT Remarks FROM LeaveApp WHERE TransNo = " & trno))
            ' Saving the edit updates the stored row; no new transaction number appears.
            Assert.Equal(trno.ToString(), LastTransNo())
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub FormChecksCategoryPeriodRemarkAndClosedMonths()
        Dim d = FreeDay()
        Dim b = Form("L")
        Dim noCategory = New Dictionary(Of String, String) From {{"drpLeaveReason", ""}}
        ' An empty category is refused first.
        Assert.Equal("* Please select a Leave Category.", Save(b, d, d, "1", more:=noCategory).Text(P & "lblErrMsg"))
        ' A date a year on falls outside the selected period.
        Assert.Equal("* Please apply leave within selected period", Save(b, d.AddYears(1), d.AddYears(1), "1").Text(P & "lblErrMsg"))
        ' The "%" in the remark is one of the refused characters.
        Assert.Equal("Reason should not contain special characters (><%/).", Save(b, d, d, "1", more:=New Dictionary(Of String, String) From {{"txtRemark", "50% pay"}}).Text(P & "lblErrMsg"))
        ' This restricts the site-wide setting to the chosen day's month; Finally clears it.
        Value("UPDATE WebUserSetup SET RestrictedMonthsForLeave = '" & d.Month & "'")
        Try
            Assert.Equal("Can not apply Leave as it is locked by admin for " & d.ToString("MMM", CultureInfo.InvariantCulture) & " month(s).", Save(Form("L"), d, d, "1").Text(P & "lblErrMsg"))
        Finally
            Value("UPDATE WebUserSetup SET RestrictedMonthsForLeave = ''")
        End Try
    End Sub

    <Fact>
    Public Sub DateRulesOfTheLeave()
        Dim b = Form("L")
        ' CL for today fails the two-day notice rule.
        Assert.Equal("* CL is to be applied 2 day(s) in advance.", Save(b, Today, Today, "1", "CL", "CL").Text(P & "lblErrMsg"))
        Dim d = FreeDay()
        Dim nextDay = FreeDay(d)
        Dim firstHalf = New Dictionary(Of String, String) From {{"dpType1", "Half"}, {"dpHalfType1", "First"}}
        ' A two-day leave of 1.5 days starting with a first half is refused, since only a second
        ' half may open it.
        Assert.Equal("* A half day at the start of the leave can only be the second half.", Save(b, d, nextDay, "1.5", more:=firstHalf).Text(P & "lblErrMsg"))
        Dim sunday = FreeDay(sunday:=True)
        ' PL on a Sunday is refused at either end.
        Assert.Equal("* PL can not begin or end on a weekly off or holiday.", Save(b, sunday, sunday, "1").Text(P & "lblErrMsg"))
        Dim last = LastTransNo()
        Try
            Save(b, d, d, "1")
            ' A second application over the saved day is refused.
            Assert.Equal("* An application already covers the selected dates.", Save(Form("L"), d, d, "1").Text(P & "lblErrMsg"))
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub BalanceAttachmentAndCoAdjustmentRules()
        Dim d = FreeDay()
        Dim b = Form("L")
        Dim avail = CDbl(b.Text(P & "lblAvlbPL"))
        ' One day more than available is refused, and the message quotes the available balance.
        Assert.Equal("* Insufficient PL balance: " & avail & " day(s) available.", Save(b, d, d, (avail + 1).ToString()).Text(P & "lblErrMsg"))
        ' Three SL days need an attachment.
        Assert.StartsWith("* Attachment is compulsory for Sick Leave", Save(b, d, d, "3", "SL", "SL").Text(P & "lblErrMsg"))
        ' CO without a chosen CO+ day is refused.
        Assert.Equal("* CO Adjustment date can not blank", Save(b, d, d, "1", "CO", "CO").Text(P & "lblErrMsg"))
    End Sub

    Private Shared Function Fmt(d As Date) As String
        Return d.ToString("dd-MMM-yy", CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub CoLeaveIsAdjustedAgainstTheChosenCoPlusDay()
        ' The sample's CO+ day (44_leaveapprove.sql), free for a CO: the form's script lists it when CO is chosen.
        Dim coPlus = CDate(Value("SELECT dt FROM Muster WHERE emp_code = 1001 AND AttenType = 'CO+'"))
        Dim last = LastTransNo()
        Try
            Dim d = FreeDay()
            Dim b = Form("L")
            RunScript(b, ("txtFromDate", Fmt(d), "onchange"), ("txtToDate", Fmt(d), "onchange"), ("dpUDLeaveType", "CO", "onchange"), ("drpLeaveReason", "2", "onchange"))
            ' An empty style means the CO adjustment row is shown.
            Assert.Equal("", b.Document.GetElementById("trCoadj").GetAttribute("style"))
            Assert.Equal(Fmt(coPlus), b.Text("ddlCoAdjDates"))
            Assert.Equal("Family function", b.Text("divLeaveReasonDisp"))
            ' "Full" is the value of the CO+ day's option, as FillCoAdjDates returns it.
            RunScript(b, ("ddlCoAdjDates", "Full", "onchange"))
            Assert.Equal(Fmt(coPlus), b.Document.GetElementById(P & "hdnCOAdjDate").GetAttribute("value"))
            Assert.Equal("Full Day|CO Adjustment date : " & Fmt(coPlus), b.Text(P & "lblCoAdjType") & "|" & b.Text(P & "lblCOAdjDateDisp"))
            Assert.Equal({"true"}, RunScript(b, ("btnSave", Nothing, "onclick")))
            Assert.EndsWith("/EmpReqHome.aspx", b.Post(New Dictionary(Of String, String) From {{Body & "txtRemark", "Comp off"}}, button:=Body & "btnSave").Url.AbsolutePath)
            ' The chosen CO+ day is stored as COAdjDate.
            Assert.Equal("CO|1.0|" & coPlus.ToString("yyyy-MM-dd"), Value("SELECT AppType || '|' || App_Days || '|' || date(COAdjDate) FROM LeaveApp WHERE TransNo = " & LastTransNo()))
            ' Another leave leaves no CO+ day chosen.
            Dim other = Form("L")
            ' Switching from CO to CL clears the chosen day and hides the row again.
            RunScript(other, ("dpUDLeaveType", "CO", "onchange"), ("dpUDLeaveType", "CL", "onchange"))
            Assert.Equal("|display: none;", other.Document.GetElementById(P & "hdnCOAdjDate").GetAttribute("value") & "|" & other.Document.GetElementById("trCoadj").GetAttribute("style"))
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub DaysCountWeeklyOffsAndHolidaysOnlyForTheLeaveThatCountsThemAndTheLastDayMayBeHalf()
        ' EL (PL) counts the weekly offs (Sundays) and holidays between its days; LWP does not (77_leavelists.sql).
        Dim b = Form("L")
        Dim days = Function(type As String, from As Date, [to] As Date, lastDay As String)
                       ' The leave type is set first, so the dates are counted by that type's
                       ' rules; the lambda returns the day count the script wrote.
                       RunScript(b, ("dpUDLeaveType", type, "onchange"), ("txtFromDate", Fmt(from), "onchange"), ("txtToDate", Fmt([to]), "onchange"), ("dpType2", lastDay, "onchange"))
                       Return b.Document.GetElementById(P & "lblDays").GetAttribute("value")
                   End Function
        ' The first holiday from Tuesday to Friday is chosen, so the days either side are not
        ' Sundays and the three days hold only that holiday.
        Dim holiday = b.Document.GetElementById(P & "hdnPH").GetAttribute("value").Split({","c}, StringSplitOptions.RemoveEmptyEntries).
            Select(Function(h) Date.ParseExact(h, "dd-MMM-yy", CultureInfo.InvariantCulture)).First(Function(h) h.DayOfWeek > DayOfWeek.Monday AndAlso h.DayOfWeek < DayOfWeek.Saturday)
        Assert.Equal("2", days("LWP", holiday.AddDays(-1), holiday.AddDays(1), "Full"))
        ' LWP skips the holiday (2 days) while PL counts it (3).
        Assert.Equal("3", days("PL", holiday.AddDays(-1), holiday.AddDays(1), "Full"))
        ' The chosen leave's description and its approved applications of the period.
        Dim months = Period()
        ' The count shown is the employee's approved PL applications in the period that have no
        ' reference transaction.
        Assert.Equal("Earned Leave|EL|" & Value("SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = 1001 AND AppType = 'PL' AND AppStatus = 'A' AND RefTransNo IS NULL AND strftime('%Y%m', From_Date) BETWEEN '" & months(0) & "' AND '" & months(1) & "'"),
                     b.Text(P & "lblLeaveDesc") & "|" & b.Text(P & "lblSummaryLeaveType") & "|" & b.Text(P & "lblSummaryLeaveTypeCount"))
        ' A Friday to Monday of the period with no holiday and no application: the last day half.
        Dim busy = Function(x As Date) Value("SELECT (SELECT COUNT(*) FROM Holidays WHERE date(Dt) = '" & x.ToString("yyyy-MM-dd") & "') + (SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = 1001 " &
                  "AND AppStatus IN ('I', 'A') AND date(From_Date) <= '" & x.ToString("yyyy-MM-dd") & "' AND date(To_Date) >= '" & x.ToString("yyyy-MM-dd") & "')") <> "0"
        ' The Friday search runs ahead, then back, and needs all four days to be inside the period
        ' and free.
        Dim friday = Enumerable.Range(1, 366).Concat(Enumerable.Range(1, 366).Select(Function(n) -n)).Select(Function(n) Today.AddDays(n)).First(Function(x) x.DayOfWeek = DayOfWeek.Friday AndAlso
            x.ToString("yyyyMM") >= months(0) AndAlso x.AddDays(3).ToString("yyyyMM") <= months(1) AndAlso Not Enumerable.Range(0, 4).Any(Function(k) busy(x.AddDays(k))))
        ' PL counts Friday to Sunday and a half Monday, 3.5; LWP drops only the Sunday, 1 + 1 +
        ' 0.5 = 2.5.
        Assert.Equal("3.5", days("PL", friday, friday.AddDays(3), "Half"))
        Assert.Equal("2.5", days("LWP", friday, friday.AddDays(3), "Half"))
        Assert.Equal("1", days("LWP", friday, friday, "Full"))
        ' A single day disables the last-day type.
        Assert.True(b.Document.GetElementById(P & "dpType2").HasAttribute("disabled"))
        ' Widening back to four days re-enables it and the half Monday returns.
        Assert.Equal("2.5", days("LWP", friday, friday.AddDays(3), "Half"))
        Dim last = LastTransNo()
        Try
            ' Skip(1) drops the category step's result, leaving Save's "true".
            Assert.Equal({"true"}, RunScript(b, ("drpLeaveReason", "2", "onchange"), ("btnSave", Nothing, "onclick")).Skip(1))
            Assert.EndsWith("/EmpReqHome.aspx", b.Post(New Dictionary(Of String, String) From {{Body & "txtRemark", "Travel"}}, button:=Body & "btnSave").Url.AbsolutePath)
            ' The stored codes record a full first day and a half last day.
            Assert.Equal("LWP|2.5|F|H|F", Value("SELECT AppType || '|' || App_Days || '|' || Type1 || '|' || Type2 || '|' || HalfType2 FROM LeaveApp WHERE TransNo = " & LastTransNo()))
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub PageMethodsAnswerTheFormScript()
        Dim b = Form("L")
        ' The client shares the browser's cookies, so page methods run in its session; the
        ' trailing slash lets the method name be appended to the page path.
        Using http As New HttpClient(New HttpClientHandler With {.CookieContainer = b.Cookies}) With {.BaseAddress = New Uri(b.Url, "/Leave/EmpLeaveApp.aspx/")}
            ' Page methods take JSON arguments and wrap their result in "d".
            Dim call_ = Function(method As String, json As String) http.PostAsync(method, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
            Assert.Equal("{""d"":""Earned Leave""}", call_("GetLeaveDesc", "{""pUDLeaveType"":""EL"",""pLeaveAppType"":""L""}"))
            ' The CO+ days of the current period up to today: Ravi's CO+ day in the muster.
            Dim p = Period()
            Dim args = "{""mApplyDate"":""" & Today.ToString("dd-MMM-yy", CultureInfo.InvariantCulture) & """,""mTransNo"":"""",""mEmpCode"":""1001"",""mPeriodFromDate"":""" & p(0) & """,""mPeriodToDate"":""" & p(1) & """}"
            Dim coPlus = Date.ParseExact(Value("SELECT date(dt) FROM Muster WHERE emp_code = 1001 AND AttenType = 'CO+'"), "yyyy-MM-dd", CultureInfo.InvariantCulture)
            ' The CO+ day is offered as a Full option.
            Assert.Contains("""Text"":""" & coPlus.ToString("dd-MMM-yy", CultureInfo.InvariantCulture) & """,""Value"":""Full""", call_("FillCoAdjDates", args))
            Assert.Contains("NewDataSet", call_("GetPastLeaveList", "{}"))
            ' Ravi's CO+ days and approved leaves are not given to another employee's session.
            b.Get("TestSession.aspx?as=manager")
            Assert.Equal("{""d"":[]}", call_("FillCoAdjDates", args))
            ' The summary for 1001 is empty because the session's employee differs.
            Assert.Equal("{""d"":""""}", call_("SetApprovedCountSummary", "{""ForPeriodFromDate"":""" & p(0) & """,""ForPeriodToDate"":""" & p(1) & """,""LeaveType"":""PL"",""mEmpCode"":""1001""}"))
        End Using
    End Sub

    ' Ravi's resign date, written in the stand-in's stored form: its date triggers call its own function (tsql_convert), here taking the value as it is.
    Private Sub ResignDate(stored As String)
        Using db As New Microsoft.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(SiteFixture.Out, "data", "HRDB.db"))
            db.Open()
            ' Registers tsql_convert, which the table's date triggers call, returning the value
            ' unchanged.
            db.CreateFunction("tsql_convert", Function(type As String, v As Object) v)
            Dim cmd = db.CreateCommand()
            cmd.CommandText = "UPDATE empinfo SET resigndate = $d WHERE emp_code = 1001"
            ' Nothing is written as NULL, which clears the resign date.
            cmd.Parameters.AddWithValue("$d", If(CObj(stored), DBNull.Value))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub VirtualPlBalanceAddsTheMonthlyIncrementsUpToTheLastWorkingDay()
        ' Shown on, the PL closing balance grows by Ravi's increment (1.5, 44_leaveapprove.sql) for each month from the last processed one to the from date,
        ' shown as the form loads (from today) and as the dates change.
        Value("UPDATE WebUserSetup SET ShowVirtualBalforPL = 'Y'")
        Try
            ' The shown increase is the virtual balance less the closing balance.
            Dim shown = Function(b As Browser) CDbl(b.Text(P & "lblVirtualPLBal")) - CDbl(b.Text(P & "lblClosePL"))
            Dim virtualBal = Function(from As Date)
                                 Dim b = Form("L")
                                 ' Changing the dates makes the script recompute the balance.
                                 RunScript(b, ("txtFromDate", Fmt(from), "onchange"), ("txtToDate", Fmt(from), "onchange"))
                                 Return shown(b)
                             End Function
            Dim loaded = Form("L")
            Dim processed = Date.Parse(loaded.Document.GetElementById(P & "hdnLastProcessDate").GetAttribute("value"), CultureInfo.InvariantCulture)
            ' No steps: only the script's load-time work runs, counting up to today.
            RunScript(loaded)
            ' The months between the last processed date and today, times 1.5, or nothing when
            ' today is not later.
            Assert.Equal(If(Today > processed, DateDiff(DateInterval.Month, processed, Today), 0) * 1.5, shown(loaded))
            ' Processed 31-Mar gives a from date of 15-May, which crosses 2 month boundaries, so 2
            ' × 1.5 = 3.0.
            Assert.Equal(3.0, virtualBal(processed.AddDays(1).AddMonths(1).AddDays(14)))
            ' One who has resigned gets the increments up to his last working day only.
            ResignDate(processed.AddDays(1).AddMonths(1).AddDays(-1).ToString("yyyy-MM-dd 00:00:00.000"))
            ' The from date is capped at 30-Apr, which crosses 1 month boundary, so the increase
            ' is 1.5.
            Assert.Equal(1.5, virtualBal(processed.AddDays(1).AddMonths(1).AddDays(14)))
        Finally
            ResignDate(Nothing)
            Value("UPDATE WebUserSetup SET ShowVirtualBalforPL = NULL")
        End Try
    End Sub
End Class
