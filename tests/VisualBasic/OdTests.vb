' Checks both views of OD and CO+ applications: the employee's lists filtered by status, and the
' approver's list with its approve, swipe-display and refusal paths. Open visits the test session
' page and then the list through the same browser, passing the status filter and the module in
' base64url form. The helpers find list items by fragments of their generated client ids, and Save
' posts a remark together with the checkbox of one item. Some tests read or change the shared
' database through the fixture, and the refusal test puts its change back in a Finally block.
Imports System.Collections.Generic
Imports System.Globalization
Imports Site
Imports Xunit

' The employee's OD / CO+ lists (Leave/EmpOdList.aspx) and the approver's (Leave/OdApproveList.aspx); Suresh Rao's (1004) applications await Meera Iyer (1005).
<Collection("site")>
Public Class OdTests
    Private ReadOnly site As SiteFixture
    ''' <summary>
    ''' Client-id prefix the content placeholder puts before each control's id.
    ''' </summary>
    Private Const P As String = "ctl00_BodyContentPlaceHolder_"

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    ''' <summary>
    ''' Same base64url form as LoginTests.Encode; for example "od" gives "b2Q=" and then "b2Q".
    ''' </summary>
    Private Shared Function Enc(value As String) As String
        Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(value)).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
    End Function

    Private Function Open(session As String, page As String, filter As String, mdl As String) As Browser
        Dim b = site.NewBrowser()
        ' The session string is appended without escaping, so callers can add parameters such as
        ' "&set=EmpCode:1005".
        b.Get("TestSession.aspx?as=" & session)
        ' " Applications" is appended to the filter before encoding, so "Approved" is sent as the
        ' encoding of "Approved Applications".
        Return b.Get("Leave/" & page & ".aspx?rp=" & Enc(filter & " Applications") & "&mdl=" & Enc(mdl))
    End Function

    Private Shared Function TransNos(b As Browser) As String()
        ' Transaction numbers of all items, in document order.
        Return b.Document.QuerySelectorAll("[id*=lblTransNo]").Select(Function(e) e.TextContent.Trim()).ToArray()
    End Function

    ' The text of a control of the list's first item.
    Private Shared Function First(b As Browser, id As String) As String
        ' The id must sit between underscores, so an id that merely ends with it is not matched;
        ' with no match the null-conditional gives Nothing.
        Return b.Document.QuerySelector("[id*=_" & id & "_]")?.TextContent.Trim()
    End Function

    ' The field name of the checkbox of the application's item.
    Private Shared Function CheckBoxOf(b As Browser, transNo As String) As String
        ' First throws if no item shows that number, so a wrong number fails the test here.
        Dim id = b.Document.QuerySelectorAll("[id*=lblTransNo]").First(Function(e) e.TextContent.Trim() = transNo).Id
        ' Keeps the label id before "_lblTransNo", turns underscores into "$" and adds "$chkItem";
        ' "ctl00_BodyContentPlaceHolder_ListView1_ctrl0_lblTransNo" gives
        ' "ctl00$BodyContentPlaceHolder$ListView1$ctrl0$chkItem".
        Return id.Substring(0, id.IndexOf("_lblTransNo")).Replace("_"c, "$"c) & "$chkItem"
    End Function

    Private Function Save(b As Browser, transNo As String) As Browser
        Dim fields = New Dictionary(Of String, String) From {{"ctl00$BodyContentPlaceHolder$txtRemark", "Go ahead"}}
        ' With Nothing no checkbox is sent, which is how the no-selection case is tested.
        If transNo IsNot Nothing Then fields.Add(CheckBoxOf(b, transNo), "on")
        Return b.Post(fields, button:="ctl00$BodyContentPlaceHolder$btnSave")
    End Function

    <Fact>
    Public Sub EmployeeListsOwnOdOrCoPlusApplicationsOfAStatus()
        Dim b = Open("employee", "EmpOdList", "Approved", "od")
        Assert.Equal("OD", b.Text(P & "lblTopHeader"))
        Assert.Equal("/EmpReqHome.aspx?cl=" & Enc("od"), b.Document.GetElementById(P & "btnBack").GetAttribute("href"))
        Assert.Contains("671", TransNos(b))
        Assert.DoesNotContain("673", TransNos(b))
        Dim from = Date.Today.AddDays(-15)
        ' The from date is computed from today in the invariant culture, and the weekday is cut to
        ' three letters, e.g. "Monday" becomes "Mon", so the check holds on any run day.
        Assert.Equal((from.ToString("dd-MMM-yy", CultureInfo.InvariantCulture), from.DayOfWeek.ToString().Substring(0, 3), "2"), (First(b, "lblFrom_Date"), First(b, "lblFrom_Day"), First(b, "lblDays")))
        b = Open("employee", "EmpOdList", "Rejected", "od")
        Assert.Equal(("672", "0.5", "[F]"), (First(b, "lblTransNo"), First(b, "lblDays"), First(b, "lblStartType")))
        b = Open("employee", "EmpOdList", "Approved", "coplus")
        Assert.Equal("CO+", b.Text(P & "lblTopHeader"))
        Assert.Contains("673", TransNos(b))
        Assert.DoesNotContain("671", TransNos(b))
        Assert.Equal("No details found.", Open("employee", "EmpOdList", "Lapsed", "od").Text(P & "lblMsg"))
    End Sub

    <Fact>
    Public Sub ApproverApprovesTheSelectedApplicationWithARemark()
        Dim b = Open("manager&set=EmpCode:1005", "OdApproveList", "Recent", "od")
        Assert.Equal(("Suresh Rao", "EMP1004", "Storekeeper"), (First(b, "lblEmp_Name"), First(b, "lblEmp_Code"), First(b, "lblDesigName")))
        Save(b, "6701")
        Assert.Equal("/HodReqHome.aspx?cl=" & Enc("od"), b.Url.PathAndQuery)
        ' "||" joins status and feedback into one string, so a single scalar checks both.
        Assert.Equal("A Go ahead", CStr(site.Scalar("HRDB", "SELECT AppStatus || ' ' || AdminFeedback FROM LeaveApp WHERE TransNo = 6701")))
        ' The approval must also be logged with the acting approver 1005 and the same remark.
        Assert.Equal("2 1005 Go ahead", CStr(site.Scalar("HRDB", "SELECT Action_ID || ' ' || Apr_Emp_Code_Actual || ' ' || Feedback_Apr FROM WorkFlow_Log WHERE WorkModule_ID = 3 AND App_ID = 6701")))
    End Sub

    <Fact>
    Public Sub ApproverShowsAndHidesTheCoPlusDaysPunches()
        ' The swipe link appears on the CO+ list but not on the OD list.
        Assert.Null(Open("manager&set=EmpCode:1005", "OdApproveList", "Recent", "od").Document.QuerySelector("[id*=btnView]"))
        Dim b = Open("manager&set=EmpCode:1005", "OdApproveList", "Recent", "coplus")
        Dim link = b.Document.QuerySelector("[id*=btnView]")
        Assert.Equal("Show Swipe", link.TextContent)
        Assert.Empty(b.Document.QuerySelectorAll("[id*=lblEntry_Time]"))
        ' The event target names the first item's link, so each post toggles that item's punches.
        b.Post(eventTarget:="ctl00$BodyContentPlaceHolder$ListView1$ctl01$btnView")
        Assert.Equal("Hide Swipe", First(b, "btnView"))
        Dim punches = b.Document.QuerySelectorAll("[id*=gvDetails] span").Select(Function(e) e.TextContent).ToArray()
        ' Punch dates use a four-digit year, unlike the two-digit dates on the list.
        Dim day = Date.Today.AddDays(-7).ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture)
        Assert.Equal({day, "09:30 AM", "In", day, "17:45 PM", "Out"}, punches)
        b.Post(eventTarget:="ctl00$BodyContentPlaceHolder$ListView1$ctl01$btnView")
        Assert.Equal("Show Swipe", First(b, "btnView"))
        Assert.Empty(b.Document.QuerySelectorAll("[id*=lblEntry_Time]"))
    End Sub

    <Fact>
    Public Sub ApprovalNeedsASelectionAnUnlockedDayAndDefinedApprovers()
        Dim b = Open("manager&set=EmpCode:1005", "OdApproveList", "Recent", "od")
        ' Without a selection the page answers in lblMsg, while the other refusals use lblErrMsg.
        Assert.Equal("* Please select a record", Save(b, Nothing).Text(P & "lblMsg"))
        Assert.Equal("* Can not approve OD request as selected date is locked by admin. [EMP1004 - 6702]", Save(b, "6702").Text(P & "lblErrMsg"))
        ' Negating the employee's code removes the approver definition for 1004 but keeps the row
        ' so it can be restored.
        site.Scalar("HRDB", "UPDATE WorkflowEmpinfo SET emp_code = -1004 WHERE emp_code = 1004")
        Try
            Assert.Equal("Can not take action for Employee [Suresh Rao - EMP1004] as Approver are not properly defined, Contact your administrator.", Save(b, "6702").Text(P & "lblErrMsg"))
        Finally
            ' Restored in Finally so that later tests sharing the database find the approvers
            ' again, even when the assertion fails.
            site.Scalar("HRDB", "UPDATE WorkflowEmpinfo SET emp_code = 1004 WHERE emp_code = -1004")
        End Try
        ' Neither refused save may change the application's status.
        Assert.Equal("I", CStr(site.Scalar("HRDB", "SELECT AppStatus FROM LeaveApp WHERE TransNo = 6702")))
    End Sub
End Class
