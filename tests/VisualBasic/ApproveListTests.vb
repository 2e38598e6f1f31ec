' Drives the approver's leave list for two fixture applications, 9002 and 9003, of employee 1004.
' Approvers 1005 and 1006 post the Save button with a checked row, a decision and a remark, and
' each test then reads WorkFlow_Log and LeaveApp directly. List opens a fresh session for an
' approver, Row finds an application's grid row by its hidden transaction number, and Save posts
' the decision for that row. Every test that changes data restores it in Finally, because the
' "site" collection shares one database. The restore puts the application back at stage 1, pending
' with 1005.
Imports System.Collections.Generic
Imports System.Linq
Imports Site
Imports Xunit

' Leave/ApproveList.aspx (044): the approver's leave list, reached from HodReqHome's links. Suresh Rao's (1004) leaves go to
' Meera Iyer (1005) at stage 1 and Vikram Das (1006) at stage 2 (44_leaveapprove.sql); 9002 is a PL day, 9003 a CL day.
<Collection("site")>
Public Class ApproveListTests
    Private ReadOnly site As SiteFixture
    ''' <summary>
    ''' Posted field names carry the master page's content placeholder prefix, with "$" separators.
    ''' </summary>
    Private Const Body As String = "ctl00$BodyContentPlaceHolder$"

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    ' The list of a report type for an approver (the sample manager's session as that employee).
    Private Function List(approver As Integer, report As String) As Browser
        ' A new browser per call keeps each approver's session apart; the manager session takes
        ' the approver's code through EmpCode.
        Dim b = site.NewBrowser()
        b.Get("TestSession.aspx?as=manager&set=EmpCode:" & approver)
        ' The report name is encoded the way the page decodes its rp parameter.
        Return b.Get("Leave/ApproveList.aspx?rp=" & SpineCommon.General.EncodeData(report))
    End Function

    ' The field-name prefix of the row of an application.
    Private Shared Function Row(b As Browser, transNo As Integer) As String
        ' The row is found by the value of its hidden transaction number; if the application is
        ' not listed, hidden is Nothing and the next line throws, failing the test there.
        Dim hidden = b.Document.QuerySelector("input[name$='$hdnTransNo'][value='" & transNo & "']")
        Return hidden.GetAttribute("name").Replace("hdnTransNo", "")
    End Function

    Private Shared Function Save(b As Browser, transNo As Integer, decision As String, remark As String) As Browser
        ' Only the given row's checkbox is checked; the decision is "A" or "R" in the status list.
        Return b.Post(New Dictionary(Of String, String) From {{Row(b, transNo) & "chkItem", "on"}, {Body & "drpAppStatus", decision}, {Body & "txtRemark", remark}}, button:=Body & "btnSave")
    End Function

    Private Function Value(sql As String) As String
        ' Runs any statement on HRDB and returns the first value as text, or "" when there is
        ' none.
        Return Convert.ToString(site.Scalar("HRDB", sql))
    End Function

    Private Sub Restore(transNo As Integer)
        ' Approval at stage 1 adds a stage 2 row, so that row is removed first and the stage 1 row
        ' is reset to pending for 1005.
        Value("DELETE FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID = " & transNo & " AND w_Stage = 2")
        Value("UPDATE WorkFlow_Log SET Action_ID = 0, Apr_Emp_Code = 1005, Apr_Emp_Code_Actual = NULL, Feedback_Apr = NULL WHERE WorkModule_ID = 1 AND App_ID = " & transNo)
        ' The application itself goes back to "I" with no feedback.
        Value("UPDATE LeaveApp SET AppStatus = 'I', AdminFeedback = NULL WHERE TransNo = " & transNo)
    End Sub

    <Fact>
    Public Sub ApprovalMovesToTheNextStageThenCloses()
        Try
            Dim b = List(1005, "Recent Applications")
            Assert.Equal("Recent Applications", b.Text("ctl00_BodyContentPlaceHolder_lblHeader"))
            Assert.EndsWith("/HodReqHome.aspx", Save(b, 9002, "A", "Enjoy").Url.AbsolutePath)
            ' SQLite's "||" joins the columns; action 2 with the remark marks stage 1 as approved.
            Assert.Equal("2 Enjoy", Value("SELECT Action_ID || ' ' || Feedback_Apr FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID = 9002 AND w_Stage = 1"))
            ' Approval opens stage 2, pending (0), for the list ",1006,".
            Assert.Equal("0 ,1006,", Value("SELECT Action_ID || ' ' || AvlbApproverList FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID = 9002 AND w_Stage = 2"))
            ' The application stays "I" until the last stage approves.
            Assert.Equal("I", Value("SELECT AppStatus FROM LeaveApp WHERE TransNo = 9002"))
            Assert.Contains("9002", List(1005, "Approved Applications").Html)

            Save(List(1006, "Recent Applications"), 9002, "A", "")
            ' The stage 2 approval closes the application as "A".
            Assert.Equal("A", Value("SELECT AppStatus FROM LeaveApp WHERE TransNo = 9002"))
            Assert.Equal("2", Value("SELECT Action_ID FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID = 9002 AND w_Stage = 2"))
        Finally
            Restore(9002)
        End Try
    End Sub

    <Fact>
    Public Sub ALaterRefusedApplicationKeepsTheListWithItsMessage()
        ' 9003 (listed first) is approved, then 9002 is stopped by a locked day: the page stays and says so.
        Dim lock As Long
        ' A direct connection registers tsql_convert, which the database's date triggers call,
        ' returning the value unchanged so the insert succeeds.
        Using db As New Microsoft.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(SiteFixture.Out, "data", "HRDB.db"))
            db.Open()
            db.CreateFunction("tsql_convert", Function(type As String, v As Object) v)
            Dim cmd = db.CreateCommand()
            ' The lock falls on 9002's from date; the returned rowid lets Finally delete exactly
            ' this row.
            cmd.CommandText = "INSERT INTO AttenDayLock (emp_code, dt) SELECT 1004, From_Date FROM LeaveApp WHERE TransNo = 9002; SELECT last_insert_rowid()"
            lock = CLng(cmd.ExecuteScalar())
        End Using
        Try
            Dim b = List(1005, "Recent Applications")
            ' Both rows are checked; 9003, listed first, is approved before 9002 meets the lock.
            b = b.Post(New Dictionary(Of String, String) From {{Row(b, 9003) & "chkItem", "on"}, {Row(b, 9002) & "chkItem", "on"}, {Body & "drpAppStatus", "A"}}, button:=Body & "btnSave")
            ' The message names the employee code and the refused transaction, and the page stays
            ' on the list.
            Assert.Equal("* Can not approve some request as date is locked by admin. [EMP1004 - 9002]", b.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"))
        Finally
            Value("DELETE FROM AttenDayLock WHERE rowid = " & lock)
            ' Only 9003 needs restoring because the refused 9002 was not changed.
            Restore(9003)
        End Try
    End Sub

    <Fact>
    Public Sub RejectionClosesTheApplication()
        Try
            Save(List(1005, "Recent Applications"), 9003, "R", "Stock taking week")
            Assert.Equal("R Stock taking week", Value("SELECT AppStatus || ' ' || AdminFeedback FROM LeaveApp WHERE TransNo = 9003"))
            ' Rejection leaves no pending workflow row for the application.
            Assert.Equal("0", Value("SELECT COUNT(*) FROM WorkFlow_Log WHERE WorkModule_ID = 1 AND App_ID = 9003 AND Action_ID = 0"))
            Dim rejected = List(1005, "Rejected Applications")
            Assert.Contains("Stock taking week", rejected.Html)
            ' The rejected list offers no Save, so a closed decision cannot be changed there.
            Assert.False(rejected.Has("ctl00_BodyContentPlaceHolder_btnSave"))
        Finally
            Restore(9003)
        End Try
    End Sub

    <Fact>
    Public Sub ViewLeaveBalanceShowsTheBalanceAfterApproval()
        Dim b = List(1005, "Recent Applications")
        ' The row's view link posts back through its event target instead of a button.
        b = b.Post(eventTarget:=Row(b, 9002) & "btnView")
        ' Suresh's PL: 10 opening, nothing encashed, 1 day applied.
        Dim cells = b.Document.QuerySelectorAll("table.mGrid td").Select(Function(c) c.TextContent.Trim()).ToArray()
        ' After approval the balance is 10 opening, less 0 encashed, less 1 applied, giving 9.
        Assert.Equal({"Op. Bal.", "Ench/Adj.", "Apply", "After Appr.", "10.00", "0.00", "1.00", "9.00"}, cells)
        ' Once the balance is shown, the same link offers to hide it.
        Assert.Equal("Hide  Leave Balance", b.Document.QuerySelector("a[href*='" & Row(b, 9002) & "btnView']").TextContent)
    End Sub

    <Fact>
    Public Sub SaveNeedsASelectionAndTheRequiredRemark()
        ' A Save with no checked row is refused before any decision is read.
        Assert.Equal("* Please select a record", List(1005, "Recent Applications").Post(button:=Body & "btnSave").Text("ctl00_BodyContentPlaceHolder_lblErrMsg"))
        ' This switches the site-wide setting that requires a remark; Finally switches it back.
        Value("UPDATE WebUserSetup SET ApprReasonForApproveOrReject = 'Y'")
        Try
            Dim b = List(1005, "Recent Applications")
            Assert.Equal("Remark *", b.Text("ctl00_BodyContentPlaceHolder_Label1"))
            Assert.Equal("* Remark can not be blank.", Save(b, 9003, "R", "").Text("ctl00_BodyContentPlaceHolder_lblErrMsg"))
            ' The refused rejection left the application pending.
            Assert.Equal("I", Value("SELECT AppStatus FROM LeaveApp WHERE TransNo = 9003"))
        Finally
            Value("UPDATE WebUserSetup SET ApprReasonForApproveOrReject = 'N'")
        End Try
    End Sub
End Class
