Imports System.Collections.Generic
Imports System.Globalization
Imports System.Net.Http
Imports Site
Imports Xunit

' Leave/EmpLeaveApp.aspx (036): Ravi Kumar (1001) applies for leave, OD and CO+; his approver is Anita Sharma (1002). Balances (44_leaveapprove.sql):
' PL 12 opening, 2 taken, 1 encashed; SL 5; CL needs 2 days' notice and SL reaches 7 days back (36_leaveapp.sql); PL may not begin or end on a Sunday.
<Collection("site")>
Public Class EmpLeaveAppTests
    Private ReadOnly site As SiteFixture
    Private Const Body As String = "ctl00$BodyContentPlaceHolder$"
    Private Const P As String = "ctl00_BodyContentPlaceHolder_"

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    Private Shared Function Enc(value As String) As String
        Return SpineCommon.General.EncodeData(value)
    End Function

    Private Function Value(sql As String) As String
        Return Convert.ToString(site.Scalar("HRDB", sql))
    End Function

    ' The form of a leave (L) or OD (O) application, new or stored (trno), editable (ed 1) or not.
    Private Function Form(type As String, Optional trno As Integer = 0, Optional ed As String = "1", Optional odType As String = Nothing) As Browser
        Dim b = site.NewBrowser()
        b.Get("TestSession.aspx?as=employee")
        Return b.Get("Leave/EmpLeaveApp.aspx?LeaveAppType=" & Enc(type) & "&trno=" & Enc(trno.ToString()) & "&ed=" & Enc(ed) & If(odType Is Nothing, "", "&odtype=" & Enc(odType)))
    End Function

    ' Saves the form as its script leaves it: dates as dd-MMM-yy, the chosen leave (program type and company name), the days, a category.
    Private Shared Function Save(b As Browser, from As Date, [to] As Date, days As String, Optional type As String = "PL", Optional userType As String = "EL",
                                 Optional more As Dictionary(Of String, String) = Nothing) As Browser
        Dim fields As New Dictionary(Of String, String) From {{Body & "txtFromDate", from.ToString("dd-MMM-yy", CultureInfo.InvariantCulture)},
            {Body & "txtToDate", [to].ToString("dd-MMM-yy", CultureInfo.InvariantCulture)}, {Body & "lblDays", days}, {Body & "txtRemark", "Family function"}}
        If type <> "" Then
            fields(Body & "dpUDLeaveType") = type : fields(Body & "dpLeaveType") = type : fields(Body & "hdnUserType") = userType : fields(Body & "drpLeaveReason") = "2"
        End If
        For Each f In If(more, New Dictionary(Of String, String))
            fields(Body & f.Key) = f.Value
        Next
        Return b.Post(fields, button:=Body & "btnSave")
    End Function

    ' The leave period that holds today (yyyyMM from and to, 44_leaveapprove.sql).
    Private Function Period() As String()
        Dim month = Today.ToString("yyyyMM")
        Return Value("SELECT year1 || '|' || year2 FROM LeavePeriod WHERE CalNo = 1 AND year1 <= " & month & " AND year2 >= " & month).Split("|"c)
    End Function

    ' A working day of the current leave period (from tomorrow on, else back from yesterday) when Ravi has no holiday and no application, and that many days on.
    Private Function FreeDay(Optional after As Date = Nothing, Optional sunday As Boolean = False) As Date
        Dim p = Period()
        Dim first = Date.ParseExact(p(0), "yyyyMM", CultureInfo.InvariantCulture), last = Date.ParseExact(p(1), "yyyyMM", CultureInfo.InvariantCulture).AddMonths(1).AddDays(-1)
        Dim days = Enumerable.Range(1, 366).Select(Function(n) Today.AddDays(n)).Concat(Enumerable.Range(1, 366).Select(Function(n) Today.AddDays(-n)))
        Return days.First(Function(d) d >= first AndAlso d <= last AndAlso d > after AndAlso (d.DayOfWeek = DayOfWeek.Sunday) = sunday AndAlso
            Value("SELECT (SELECT COUNT(*) FROM Holidays WHERE date(Dt) = '" & d.ToString("yyyy-MM-dd") & "') + (SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = 1001 " &
                  "AND AppStatus IN ('I', 'A') AND date(From_Date) <= '" & d.ToString("yyyy-MM-dd") & "' AND date(To_Date) >= '" & d.ToString("yyyy-MM-dd") & "')") = "0")
    End Function

    ' Removes the applications a test made.
    Private Sub Restore(lastTransNo As String)
        Value("DELETE FROM WorkFlow_Log WHERE WorkModule_ID IN (1, 3, 4) AND App_ID > " & lastTransNo)
        Value("DELETE FROM LeaveApp WHERE TransNo > " & lastTransNo)
    End Sub

    Private Function LastTransNo() As String
        Return Value("SELECT MAX(TransNo) FROM LeaveApp")
    End Function

    <Fact>
    Public Sub AppliesForLeaveThatGoesToTheApproverByMail()
        Dim last = LastTransNo()
        Try
            Dim b = Form("L")
            Assert.Equal("Leave", b.Text(P & "lblHeader"))
            Assert.Contains("EL", b.Text(P & "dpUDLeaveType"))
            Assert.Equal("10|1", b.Text(P & "lblCurPL") & "|" & b.Text(P & "lblEnch_AdjPL"))
            Dim avail = 9 - CDbl(b.Text(P & "lblAppPL"))
            Assert.Equal(avail.ToString(), b.Text(P & "lblAvlbPL"))
            Dim d = FreeDay()
            Assert.EndsWith("/EmpReqHome.aspx", Save(b, d, d, "1").Url.AbsolutePath)
            Dim trno = LastTransNo()
            Assert.Equal("---|PL|EL|1.0|I|2", Value("SELECT LeaveType || '|' || AppType || '|' || UserAppType || '|' || App_Days || '|' || AppStatus || '|' || ReasonId FROM LeaveApp WHERE TransNo = " & trno))
            Assert.Equal("1|0|,1002,", Value("SELECT w_Stage || '|' || Action_ID || '|' || AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID = " & trno))
            Dim mail = site.LastMail()
            Assert.Contains("To: anita.sharma@acme.example", mail)
            Assert.Contains("Available balance: " & avail & ", applied: 1, closing balance: " & (avail - 1), mail)
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub AppliesForOutdoorDutyAndCoPlusOnAWeeklyOffOnly()
        Dim last = LastTransNo()
        Try
            Dim d = FreeDay()
            Assert.EndsWith("/EmpReqHome.aspx", Save(Form("O"), d, d, "1", "", more:=New Dictionary(Of String, String) From {{"drpLeaveReason", "3601"}}).Url.AbsolutePath)
            Assert.Equal("O|3", Value("SELECT a.LeaveType || '|' || w.WorkModule_ID FROM LeaveApp a INNER JOIN WorkFlow_Log w ON w.App_ID = a.TransNo AND w.WorkModule_ID IN (1, 3, 4) WHERE a.TransNo = " & LastTransNo()))

            Dim coPlus = Form("O", odType:="CO+")
            Assert.Equal("CO+", coPlus.Text(P & "lblHeader"))
            Dim category = New Dictionary(Of String, String) From {{"drpLeaveReason", "3602"}}
            Assert.Equal("* CO+ can be applied only for a weekly off or holiday.", Save(coPlus, d, d, "1", "CO+", "COE", category).Text(P & "lblErrMsg"))
            Dim sunday = FreeDay(sunday:=True)
            Assert.EndsWith("/EmpReqHome.aspx", Save(Form("O", odType:="CO+"), sunday, sunday, "1", "CO+", "COE", category).Url.AbsolutePath)
            Assert.Equal("CO+|1.0|4", Value("SELECT a.AppType || '|' || a.COPlus || '|' || w.WorkModule_ID FROM LeaveApp a INNER JOIN WorkFlow_Log w ON w.App_ID = a.TransNo AND w.WorkModule_ID IN (1, 3, 4) WHERE a.TransNo = " & LastTransNo()))
        Finally
            Restore(last)
        End Try
    End Sub

    <Fact>
    Public Sub OpensAStoredApplicationReadOnlyOrToEditAndSaveAgain()
        Dim last = LastTransNo()
        Try
            Dim d = FreeDay()
            Dim avail = Form("L").Text(P & "lblAvlbPL")
            Save(Form("L"), d, d, "1")
            Dim trno = CInt(LastTransNo())
            Dim view = Form("L", trno, "0")
            Assert.Equal(trno.ToString(), view.Text(P & "lblTransID"))
            Assert.Equal(d.ToString("dd-MMM-yy", CultureInfo.InvariantCulture), view.Document.GetElementById(P & "txtFromDate").GetAttribute("value"))
            Assert.True(view.Document.GetElementById(P & "btnSave").HasAttribute("disabled"))
            Dim edit = Form("L", trno, "1")
            Assert.Equal(avail, edit.Text(P & "lblAvlbPL")) ' its own day left out
            Assert.EndsWith("/EmpReqHome.aspx", edit.Post(New Dictionary(Of String, String) From {{Body & "txtRemark", "Wedding"}}, button:=Body & "btnSave").Url.AbsolutePath)
            Assert.Equal("Wedding", Value("SELECT Remarks FROM LeaveApp WHERE TransNo = " & trno))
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
        Assert.Equal("* Please select a Leave Category.", Save(b, d, d, "1", more:=noCategory).Text(P & "lblErrMsg"))
        Assert.Equal("* Please apply leave within selected period", Save(b, d.AddYears(1), d.AddYears(1), "1").Text(P & "lblErrMsg"))
        Assert.Equal("Reason should not contain special characters (><%/).", Save(b, d, d, "1", more:=New Dictionary(Of String, String) From {{"txtRemark", "50% pay"}}).Text(P & "lblErrMsg"))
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
        Assert.Equal("* CL is to be applied 2 day(s) in advance.", Save(b, Today, Today, "1", "CL", "CL").Text(P & "lblErrMsg"))
        Dim d = FreeDay()
        Dim nextDay = FreeDay(d)
        Dim firstHalf = New Dictionary(Of String, String) From {{"dpType1", "Half"}, {"dpHalfType1", "First"}}
        Assert.Equal("* A half day at the start of the leave can only be the second half.", Save(b, d, nextDay, "1.5", more:=firstHalf).Text(P & "lblErrMsg"))
        Dim sunday = FreeDay(sunday:=True)
        Assert.Equal("* PL can not begin or end on a weekly off or holiday.", Save(b, sunday, sunday, "1").Text(P & "lblErrMsg"))
        Dim last = LastTransNo()
        Try
            Save(b, d, d, "1")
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
        Assert.Equal("* Insufficient PL balance: " & avail & " day(s) available.", Save(b, d, d, (avail + 1).ToString()).Text(P & "lblErrMsg"))
        Assert.StartsWith("* Attachment is compulsory for Sick Leave", Save(b, d, d, "3", "SL", "SL").Text(P & "lblErrMsg"))
        Assert.Equal("* CO Adjustment date can not blank", Save(b, d, d, "1", "CO", "CO").Text(P & "lblErrMsg"))
    End Sub

    <Fact>
    Public Sub PageMethodsAnswerTheFormScript()
        Dim b = Form("L")
        Using http As New HttpClient(New HttpClientHandler With {.CookieContainer = b.Cookies}) With {.BaseAddress = New Uri(b.Url, "/Leave/EmpLeaveApp.aspx/")}
            Dim call_ = Function(method As String, json As String) http.PostAsync(method, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
            Assert.Equal("{""d"":""Earned Leave""}", call_("GetLeaveDesc", "{""pUDLeaveType"":""EL"",""pLeaveAppType"":""L""}"))
            ' The CO+ days of the current period up to today: Ravi's CO+ day in the muster.
            Dim p = Period()
            Dim args = "{""mApplyDate"":""" & Today.ToString("dd-MMM-yy", CultureInfo.InvariantCulture) & """,""mTransNo"":"""",""mEmpCode"":""1001"",""mPeriodFromDate"":""" & p(0) & """,""mPeriodToDate"":""" & p(1) & """}"
            Dim coPlus = Date.ParseExact(Value("SELECT date(dt) FROM Muster WHERE emp_code = 1001 AND AttenType = 'CO+'"), "yyyy-MM-dd", CultureInfo.InvariantCulture)
            Assert.Contains("""Text"":""" & coPlus.ToString("dd-MMM-yy", CultureInfo.InvariantCulture) & """,""Value"":""Full""", call_("FillCoAdjDates", args))
            Assert.Contains("NewDataSet", call_("GetPastLeaveList", "{}"))
        End Using
    End Sub
End Class
