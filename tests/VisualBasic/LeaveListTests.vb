' Checks the employee leave lists and the leave-cancellation flow against sample leave rows.
' Follow signs in a sample user, opens the module home with its encoded key and follows one of the
' home's links. Ids, Id and Row read list rows through their hidden transaction-number inputs, and
' SelectLeave and Save open a leave for cancellation and submit its dates. Day builds dates
' relative to today, as the sample rows are. Tests that add cancellations or change settings undo
' them in Finally blocks.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Text
Imports Site
Imports Xunit

' Leave/EmpLeaveList.aspx (077) and Leave/LeaveCancelList.aspx (022), reached from the employee's leave homes (EmpReqHome.aspx).
' Sample: Ravi Kumar's (1001) leaves 7701-7710 (Database/HRDB/77_leavelists.sql); "T-n" below is n days before today.
<Collection("site")>
Public Class LeaveListTests
    Private ReadOnly site As SiteFixture
    ''' <summary>
    ''' P is the underscore form used in element ids; N below is the dollar form used in posted
    ''' field names and event targets.
    ''' </summary>
    Private Const P As String = "ctl00_BodyContentPlaceHolder_"
    Private Const N As String = "ctl00$BodyContentPlaceHolder$"

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    Private Shared Function Enc(s As String) As String
        ' UTF-8 base64 with its padding removed, the form the site's query strings take: "L"
        ' encodes to "TA==" and is sent as "TA".
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(s)).TrimEnd("="c)
    End Function

    Private Shared Function Day(n As Integer) As String
        ' The invariant culture keeps the month abbreviation in English whatever the machine's
        ' culture is, matching how the pages print dates.
        Return Date.Today.AddDays(n).ToString("dd-MMM-yy", CultureInfo.InvariantCulture)
    End Function

    ' The list a link of the module's home opens, for a sample user.
    Private Function Follow(home As String, link As String, Optional who As String = "employee") As Browser
        Dim b = site.NewBrowser()
        b.Get("TestSession.aspx?as=" & who)
        b.Get("EmpReqHome.aspx?cl=" & Enc(home))
        ' The href is taken from the rendered home page, so the test covers the link the home
        ' actually builds.
        Return b.Get(b.Document.GetElementById(P & link).GetAttribute("href"))
    End Function

    Private Shared Function Ids(b As Browser) As String()
        ' Each row holds a hidden input whose name ends in $hdnTransNo; their values, in page
        ' order, are the transaction numbers listed.
        Return b.Document.QuerySelectorAll("input[name$='$hdnTransNo']").Select(Function(e) e.GetAttribute("value")).ToArray()
    End Function

    ' The id of a control in the row of an application.
    Private Shared Function Id(b As Browser, transNo As String, control As String) As String
        ' Controls in a row share a generated id prefix, so replacing hdnTransNo in the hidden
        ' input's id gives the id of another control in the same row; First throws if the number
        ' is not listed.
        Return b.Document.QuerySelectorAll("input[name$='$hdnTransNo']").First(Function(e) e.GetAttribute("value") = transNo).Id.Replace("hdnTransNo", control)
    End Function

    Private Shared Function Row(b As Browser, transNo As String, control As String) As String
        Return b.Text(Id(b, transNo, control))
    End Function

    ' Opens an approved leave of the list for cancellation (its row's link), on the next page if not on this one.
    Private Shared Function SelectLeave(b As Browser, transNo As String) As Browser
        ' Looks only one page ahead: the next-page target is posted once, so a leave further on is
        ' not found and First throws below.
        If Not Ids(b).Contains(transNo) Then b.Post(eventTarget:=N & "ListView1$DataPager1$ctl02$ctl00")
        Dim field = b.Document.QuerySelectorAll("input[name$='$hdnTransNo']").First(Function(e) e.GetAttribute("value") = transNo).GetAttribute("name")
        ' The field name, not the id, is used because event targets take the dollar form.
        Return b.Post(eventTarget:=field.Replace("hdnTransNo", "lnkViewDetail"))
    End Function

    Private Shared Function Save(b As Browser, fromDate As String, toDate As String, Optional more As Dictionary(Of String, String) = Nothing) As Browser
        Dim fields = New Dictionary(Of String, String) From {{N & "txtFromDate", fromDate}, {N & "txtToDate", toDate}, {N & "txtRemark", "Back at work"}}
        ' With no extra fields an empty dictionary is used; otherwise each extra entry adds a
        ' field or replaces a default, because the indexer overwrites existing keys.
        For Each f In If(more, New Dictionary(Of String, String))
            fields(f.Key) = f.Value
        Next
        Return b.Post(fields, button:=N & "btnSave")
    End Function

    Private Sub Sql(text As String)
        site.Scalar("HRDB", text)
    End Sub

    Private Sub DeleteCancellationsOf(transNo As Integer)
        ' The workflow rows go first because their subquery finds the cancellations through
        ' LeaveApp, which the next statement empties of them.
        Sql("DELETE FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID IN (SELECT TransNo FROM LeaveApp WHERE RefTransNo = " & transNo & ")")
        Sql("DELETE FROM LeaveApp WHERE RefTransNo = " & transNo)
    End Sub

    <Fact>
    Public Sub ApprovedLeavesListFiveAPageWithTheirDetails()
        Dim b = Follow("leave", "navApproved")
        Assert.Equal("Approved Applications", b.Text(P & "lblHeader"))
        Assert.Equal({"7711", "7708", "7707", "7706", "7705"}, Ids(b))
        Assert.Equal(Day(10), Row(b, "7708", "lblFrom_Date"))
        ' The weekday is compared as the first three letters of the English DayOfWeek name of the
        ' same date.
        Assert.Equal(Date.Today.AddDays(10).DayOfWeek.ToString().Substring(0, 3), Row(b, "7708", "lblFrom_Day"))
        ' Posts the pager's second-page link.
        b = b.Post(eventTarget:=N & "ListView1$DataPager1$ctl01$ctl01")
        Assert.Equal({"7704", "7703", "7702", "7701", "3"}, Ids(b))
        Assert.Equal(("0.5", "[F]"), (Row(b, "7702", "lblDays"), Row(b, "7702", "lblStartType")))
        Dim type = b.Document.GetElementById(Id(b, "7701", "divLeaveType"))
        Assert.Equal(("EL", "Earned Leave"), (Row(b, "7701", "lblLeaveType"), type.GetAttribute("title")))
        Assert.Contains("background:Blue", type.GetAttribute("style"))
        Assert.Equal("Substitute Appr. : Priya Nair - HR1003", Row(b, "7701", "lblSubAprName"))
        Dim doc = b.Document.GetElementById(Id(b, "7701", "lnkLeaveDoc"))
        Assert.Equal("View Document", doc.TextContent)
        Assert.Equal("../FileDownloadPage.aspx?fpath=" & Enc("/LeaveReq/Leave_EMP1001_7701_travel_tickets.pdf") & "&fname=" & Enc("Leave_EMP1001_7701_travel_tickets.pdf"), doc.GetAttribute("href"))
        ' The download uses the browser's cookie container so the session carries over, and the
        ' bytes must equal the file on disk.
        Dim reply = New Net.Http.HttpClient(New Net.Http.HttpClientHandler With {.CookieContainer = b.Cookies}).GetAsync(New Uri(b.Url, doc.GetAttribute("href"))).Result
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(SiteFixture.Root, "Web/site/UserData/LeaveReq/Leave_EMP1001_7701_travel_tickets.pdf")), reply.Content.ReadAsByteArrayAsync().Result)
        ' Leave 7702 has no document, so its row renders no link.
        Assert.False(b.Has(Id(b, "7702", "lnkLeaveDoc")))
    End Sub

    <Fact>
    Public Sub RejectedLeavesShowTheApproversFeedback()
        Dim b = Follow("leave", "navRejected")
        Assert.Equal({"7709", "4"}, Ids(b))
        Assert.Contains("Month end closing", b.Html)
        ' The same link opened as the manager finds no rejected leaves, so the list is limited to
        ' the signed-in user's own applications.
        Assert.Equal("No details found.", Follow("leave", "navRejected", "manager").Text(P & "lblMsg"))
    End Sub

    <Fact>
    Public Sub ApprovedLeavesOfSixMonthsAndCancellationsByStatusAreListed()
        Dim b = Follow("leavecancel", "navApply")
        Assert.Equal("For Cancellation", b.Text(P & "lblHeader"))
        Assert.Contains("older than 6 months", b.Document.GetElementById(P & "lvnote").GetAttribute("srcdoc"))
        Assert.Equal({"7711", "7708", "7706", "7705", "7704"}, Ids(b))
        Assert.Equal("App. Days:  1  (CL)", Row(b, "7705", "lblApp_Days"))
        b = b.Post(eventTarget:=N & "ListView1$DataPager1$ctl01$ctl01")
        Assert.Equal({"7703", "7702", "7701", "3"}, Ids(b))
        Assert.Equal("App. Days:  1  (EL)", Row(b, "3", "lblApp_Days")) ' the approver lists' sample (29_hodreqhome.sql)
        b = Follow("leavecancel", "navApproved")
        Assert.Equal({"7710"}, Ids(b))
        Assert.Equal(Day(-48) & " To " & Day(-48), Row(b, "7710", "lblFrom_Date"))
        Assert.Empty(Ids(Follow("leavecancel", "navRejected")))
    End Sub

    <Fact>
    Public Sub CancellationAwaitsTheApproverUntilDeleted()
        Try
            Dim b = SelectLeave(Follow("leavecancel", "navApply"), "7705")
            Assert.Equal((Day(-70), "Reason : House shifting"), (b.Text(P & "lblFromDtExd"), b.Text(P & "lblReasonexd")))
            ' The form's own script (MasterPg.js) counts the days and lets Save through: the page has no leave name box (hdnUserType) or virtual PL balance.
            Assert.Equal("true", New EmpLeaveAppTests(site).RunScript(b, ("txtFromDate", Day(-70), "onchange"), ("dpType1", "Full", "onchange"), ("btnSave", Nothing, "onclick")).Last())
            b = Save(b, Day(-70), Day(-70))
            Assert.Equal("/Leave/LeaveCancelList.aspx", b.Url.AbsolutePath)
            ' A saved cancellation is a new LeaveApp row pointing back to the leave through
            ' RefTransNo, with status I.
            Assert.Equal("I", CStr(site.Scalar("HRDB", "SELECT AppStatus FROM LeaveApp WHERE RefTransNo = 7705")))
            ' The workflow row with Action_ID 0 holds the approvers who may act, as a
            ' comma-wrapped list.
            Assert.Equal(",1002,", CStr(site.Scalar("HRDB", "SELECT w.AvlbApproverList FROM WorkFlow_Log w INNER JOIN LeaveApp a ON a.TransNo = w.App_ID AND w.WorkModule_ID = 1 WHERE a.RefTransNo = 7705 AND w.Action_ID = 0")))
            b = Follow("leavecancel", "navRecent")
            Dim id = Ids(b).Single()
            Assert.Equal("App Status:  In Process", Row(b, id, "lblAppState"))
            ' Delete with no row ticked is refused with a message and removes nothing.
            Assert.Equal("Please select a record.", b.Post(button:=N & "btnDelete").Text(P & "lblErrMsg1"))
            Dim check = b.Document.QuerySelector("input[name$='$chkItem']").GetAttribute("name")
            ' Ticking the row's check box and deleting empties the list and removes the
            ' cancellation row itself.
            Assert.Empty(Ids(b.Post(New Dictionary(Of String, String) From {{check, "on"}}, button:=N & "btnDelete")))
            Assert.Equal(0L, CLng(site.Scalar("HRDB", "SELECT COUNT(*) FROM LeaveApp WHERE RefTransNo = 7705")))
        Finally
            DeleteCancellationsOf(7705)
        End Try
    End Sub

    <Fact>
    Public Sub PendingCancellationTakesNothingFromTheBalance()
        ' The CL available on the application form, and the CL ledger of Quick Info's Leave Balance (088).
        Dim b = site.NewBrowser()
        b.Get("TestSession.aspx?as=employee")
        ' The lambda reopens the application form on each call, so the balance read after saving
        ' is fresh and not cached.
        Dim available = Function() b.Get("Leave/EmpLeaveApp.aspx?LeaveAppType=" & Enc("L") & "&trno=" & Enc("0") & "&ed=" & Enc("1")).Text(P & "lblAvlbCL")
        Dim before = available()
        Try
            Save(SelectLeave(Follow("leavecancel", "navApply"), "7705"), Day(-70), Day(-70))
            Assert.Equal("I", CStr(site.Scalar("HRDB", "SELECT AppStatus FROM LeaveApp WHERE RefTransNo = 7705")))
            Assert.Equal(before, available())
            ' The ledger is filtered to CL by posting the drop-down value with the View button;
            ' the cancellation's remark must not appear in it.
            Dim ledger = b.Get("SelfService/LeaveBalanceDetail.aspx?reqFor=ZW1w").Post(New Dictionary(Of String, String) From {{N & "drpLeaveType", "CL"}}, button:=N & "btnView")
            Assert.DoesNotContain("Back at work", ledger.Text(P & "GridView1"))
        Finally
            DeleteCancellationsOf(7705)
        End Try
    End Sub

    <Fact>
    Public Sub FutureCancellationIsApprovedAtOnceWhenSetSo()
        Sql("UPDATE WebUserSetup SET LeaveCancelAutoApprove = 'Y'")
        Try
            ' Posting lblDays as 1 sets the number of days saved, which comes back as 1.0.
            Dim b = Save(SelectLeave(Follow("leavecancel", "navApply"), "7708"), Day(10), Day(10), New Dictionary(Of String, String) From {{N & "lblDays", "1"}})
            Assert.Equal("/Leave/LeaveCancelList.aspx", b.Url.AbsolutePath)
            ' The SQL joins status, admin feedback and day count with "|" so that one scalar
            ' checks all three.
            Assert.Equal("A|[Cancellation Auto Approve]|1.0", CStr(site.Scalar("HRDB", "SELECT AppStatus || '|' || AdminFeedback || '|' || App_Days FROM LeaveApp WHERE RefTransNo = 7708")))
            ' The cancellation's workflow row is created already at action 2.
            Assert.Equal(2L, CLng(site.Scalar("HRDB", "SELECT w.Action_ID FROM WorkFlow_Log w INNER JOIN LeaveApp a ON a.TransNo = w.App_ID AND w.WorkModule_ID = 1 WHERE a.RefTransNo = 7708")))
        Finally
            Sql("UPDATE WebUserSetup SET LeaveCancelAutoApprove = 'N'")
            DeleteCancellationsOf(7708)
        End Try
    End Sub

    <Fact>
    Public Sub CancellationDatesMustFitTheApprovedLeave()
        Dim b = SelectLeave(Follow("leavecancel", "navApply"), "7703")
        Assert.Equal("* Invalid date selection. From date or End date should be same as approved leave date.", Save(b, Day(-49), Day(-49)).Text(P & "lblErrMsg"))
        Assert.Equal("You have already applied leave cancellation for the selected period.", Save(b, Day(-48), Day(-48)).Text(P & "lblErrMsg"))
        ' An earned leave counts the weekly offs between its days: it may not be cancelled from a Sunday (the sample's weekly off).
        Dim sunday = Date.Today.AddDays(-CInt(Date.Today.DayOfWeek)).ToString("dd-MMM-yy", CultureInfo.InvariantCulture)
        b = SelectLeave(Follow("leavecancel", "navApply"), "7704")
        Assert.Equal("* From date is not allowed, if it is weekly off.", Save(b, sunday, Day(-58)).Text(P & "lblErrMsg"))
    End Sub

    <Fact>
    Public Sub CancellationStopsAtLocksAndMissingApprovers()
        ' The sample's salary month of 7711 is processed; the day of 7706 is locked.
        Assert.Equal("* Cancellation is not allowed as salary month is processed for applied date(s).",
                     Save(SelectLeave(Follow("leavecancel", "navApply"), "7711"), Day(-150), Day(-150)).Text(P & "lblErrMsg"))
        ' This refusal is shown in lblMsg, not in lblErrMsg like the others.
        Assert.Equal("* Can not apply for For Cancellation as selected date is locked by admin.",
                     Save(SelectLeave(Follow("leavecancel", "navApply"), "7706"), Day(-80), Day(-80)).Text(P & "lblMsg"))
        Dim b = SelectLeave(Follow("leavecancel", "navApply"), "7705")
        Try
            ' Disables half-day leave for CL with type B, so the next save posts half a day to
            ' trigger the rule.
            Sql("UPDATE WebUserSetup SET DisableHalfDayLeave = 'CL', DisableforTypeHalfDayLeave = 'B'")
            Assert.Equal("Leave Cancellation for half day is not allowed.", Save(b, Day(-70), Day(-70), New Dictionary(Of String, String) From {{N & "lblDays", "0.5"}}).Text(P & "lblErrMsg"))
            ' Negating emp_code hides the employee's workflow setup without deleting it, and the
            ' Finally block negates it back.
            Sql("UPDATE WorkflowEmpinfo SET emp_code = -1001 WHERE emp_code = 1001")
            Assert.Equal("* Approvers are not define for you, Contact your administrator.", Save(b, Day(-70), Day(-70)).Text(P & "lblErrMsg"))
        Finally
            Sql("UPDATE WorkflowEmpinfo SET emp_code = 1001 WHERE emp_code = -1001")
            Sql("UPDATE WebUserSetup SET DisableHalfDayLeave = NULL, DisableforTypeHalfDayLeave = NULL")
            DeleteCancellationsOf(7705)
        End Try
    End Sub
End Class
