' Lists leave applications for an approver in a paged ListView and lets the approver approve or
' reject the checked ones in one action. Page_Load decodes the requested filter from the query
' string into a hidden field. It also copies user-setup flags into hidden fields and binds the
' list through FillLeaveList. ListView1_ItemDataBound then formats each row, loads the employee's
' photo and details and the attached document, and decides which controls appear. btnSave_Click
' walks the checked rows, reloads each application and runs workflow, day-lock, cross-year and
' muster checks before saving the chosen status. It redirects to the request home page when a save
' succeeded and no error was raised. ListView1_ItemCommand builds a leave balance table for one
' row on demand and toggles it open or closed.
Imports System.Text
Imports HRLeave
Imports SpineHREss
Imports System
Imports SpineCommon
Imports SpineAttendance
Imports HRUserSetup
Imports SpineWorkFlow
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports SelmeZo
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class Leave_ApproveList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared by FillLeaveList, the row handlers and the button handlers. ListView1_ItemDataBound
    ''' reads and reloads this object for every row, so it must be created before the list is bound.
    ''' </summary>
    Dim obj As EmpLeaveApp = Nothing
    Dim objempinfo As SpineHREss.EmpInfo = Nothing
    Dim objDailyAttendance As SpineAttendance.DailyAttendance = Nothing
    ''' <summary>
    ''' Loaded by FillLeaveList and used by ListView1_ItemDataBound to colour the leave type label.
    ''' When binding happens without FillLeaveList running first, this stays Nothing and the
    ''' colouring step is skipped.
    ''' </summary>
    Dim dsAttenTypeMaster As System.Data.DataSet = Nothing
    Dim objUserSetup As PayslipUserSetUp
    Dim objWorkflow As WorkFlowRules
    ''' <summary>
    ''' Folder segments passed to the General path helpers: this one for employee photos, the next
    ''' one for uploaded leave documents.
    ''' </summary>
    Dim Leave_EmpPhotos As String = "/EmpPhotoes/"
    Dim Leave_DocPath As String = "/LeaveReq/"

    ''' <summary>
    ''' Set during the virtual balance calculation in ListView1_ItemCommand and reset before each
    ''' run. Being Shared, each flag holds one value for the whole application rather than one per
    ''' page instance.
    ''' </summary>
    Private Shared IsNewEmployee As Boolean = False
    Private Shared IsLessPeriodDate As Boolean = False

    ''' <summary>
    ''' The theme can only be assigned before or during PreInit, so the mobile theme is set here
    ''' rather than in Page_Load.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As System.EventArgs) Handles Me.PreInit
        Page.Theme = General.MobileTheme
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Both message labels keep their text in view state, so they are cleared on every
            ' request to stop a message from an earlier postback showing again.
            lblMsg.Text = ""
            lblErrMsg.Text = ""
            If Not IsPostBack Then
                ' The "rp" query value arrives encoded. The decoded filter goes into a hidden
                ' field so it survives postbacks. It drives the list query and which editing
                ' controls show.
                If Convert.ToString(Request("rp") & "") <> "" Then
                    hdnReqestFilter.Value = General.DecodeData(Request("rp"))
                End If
                ' The back link points to the request home page with the "leave" section passed in
                ' encoded form, the same target btnSave_Click redirects to after a save.
                btnBack.NavigateUrl = Session("AppBaseUrl") & "/HodReqHome.aspx?cl=" & General.EncodeData("leave")
                lblTopHeader.Text = "Leave "
                ' The header shows the filter text, which comes from the query string, so it is
                ' HTML-encoded before display.
                lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value & ""))

                ' Only the "Recent Applications" filter allows actions. Every other filter hides
                ' the edit panel and, in ItemDataBound, the row checkboxes. The A and R values
                ' below become AppStatus in btnSave_Click.
                If Convert.ToString(hdnReqestFilter.Value & "") <> "Recent Applications" Then
                    pnlEdit.Visible = False
                Else
                    drpAppStatus.Items.Clear()
                    drpAppStatus.Items.Add(New ListItem("Approve", "A"))
                    drpAppStatus.Items.Add(New ListItem("Reject", "R"))
                    drpAppStatus.SelectedIndex = 0
                End If
                ' The setup object is read only on first load. Its flags are copied into hidden
                ' fields because page fields are rebuilt on every request and would be empty on
                ' postback.
                objUserSetup = New PayslipUserSetUp(Session("Provider"))
                objUserSetup.WebUserSetup()
                ' These two flags must be set before FillLeaveList on the next lines, because
                ' binding runs ListView1_ItemDataBound, which reads them. The flags set after
                ' FillLeaveList are only read later by btnSave_Click and ListView1_ItemCommand.
                hdnAllowToChangeCategory.Value = objUserSetup.HODCanChangeLeavecategory
                hdnAppWithOutLvCat.Value = objUserSetup.AppWithoutLeaveCategory
                FillLeaveList()
                hdnShowVirtualBalforPL.Value = Convert.ToString(objUserSetup.ShowVirtualBalforPL & "")
                hdnMonthlyIncrVarforVirtualBal.Value = Convert.ToString(objUserSetup.MonthlyIncrVarforVirtualBal & "")
                hdnRemark.Value = objUserSetup.ApprReasonForApproveOrReject
                ' When the setup requires a reason, the label gains an asterisk. btnSave_Click
                ' enforces the rule by refusing a blank remark.
                If hdnRemark.Value = "Y" Then
                    Label1.Text = "Remark *"
                End If
            End If
        Catch ex As Exception
            lblErrMsg.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Prepares everything ListView1_ItemDataBound relies on (the attendance type table, obj for
    ''' the current employee, and objempinfo) and then binds. The order matters: obj has to
    ''' configure SqlDataSource1 and both objects have to exist before DataBind triggers the row
    ''' events.
    ''' </summary>
    Private Sub FillLeaveList()
        Try
            objDailyAttendance = New SpineAttendance.DailyAttendance(Session("Provider"))
            dsAttenTypeMaster = objDailyAttendance.FillAttenType(False)
            obj = New EmpLeaveApp()
            obj.EmpCode = General.GetCurrentEmp()
            ' GetAdminSqlNew sets up SqlDataSource1's query for the decoded filter and the current
            ' employee in obj.EmpCode. The remaining literal arguments are passed as they stand.
            obj.GetAdminSqlNew(SqlDataSource1, Convert.ToString(hdnReqestFilter.Value & ""), 0, "---", "", "", "YES")
            objempinfo = New SpineHREss.EmpInfo(Session("Provider"))
            ListView1.DataBind()
        Catch ex As Exception
            ' Here the full exception text, including the stack trace, is shown, while Page_Load
            ' and btnSave_Click show only the message.
            lblErrMsg.Text = ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Processes checked rows in list order. A failed check on a row stops the loop (Exit For), or
    ''' stops the whole handler (Exit Sub) for the remark, cross-year and muster checks. Rows saved
    ''' before the stop stay saved.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim yrFrom As Integer = 0
            Dim yrTo As Integer = 0
            Dim hdnTrno As HiddenField
            Dim dropCategory As DropDownList
            Dim strmsg As String = ""
            Dim intCnt As Integer = 0
            Dim chkSelect As CheckBox
            Dim anyselection As Boolean = False
            Dim blnIsSaved As Boolean = False
            ' intCnt is the last row index. An empty list gives -1, so the loop body never runs
            ' and the "Please select a record" message appears.
            intCnt = ListView1.Items.Count - 1

            obj = New EmpLeaveApp()
            objDailyAttendance = New SpineAttendance.DailyAttendance(Session("Provider"))

            ' When ValidateHRMobile leaves the version flag set on the base object, obj is marked
            ' as called from mobile before any row is saved with it.
            Dim objBaseClass As New SelmeZo.SelmeZo
            objBaseClass.ValidateHRMobile(Session("ModuleKey"))
            If objBaseClass.UAE_version Then
                obj.IsCallfromMobile = True
            End If

            ' The mandatory-remark check runs before the loop, so a blank remark stops the action
            ' before any row is touched.
            If hdnRemark.Value = "Y" Then
                If txtRemark.Text = "" Then
                    lblErrMsg.Text = "* Remark can not be blank."
                    Exit Sub
                End If
            End If

            ' A non-blank remark containing the listed characters is refused before any row is
            ' saved.
            If txtRemark.Text.Trim() <> "" Then
                If General.IsSpecialCharsAllow(txtRemark.Text.Trim()) = False Then
                    lblErrMsg.Text = "Remarks should not contain special characters (><%/)."
                    Exit Sub
                End If
            End If

            For intCount As Integer = 0 To intCnt
                chkSelect = CType(ListView1.Items(intCount).FindControl("chkItem"), CheckBox)
                If Not IsNothing(chkSelect) Then
                    If chkSelect.Checked = True Then
                        anyselection = True
                        ' The same obj is reused for every row, so its fields are reset first.
                        ' Otherwise values from the previous application could carry into this
                        ' one.
                        EmptyFill(obj)
                        hdnTrno = CType(ListView1.Items(intCount).FindControl("hdnTransNo"), HiddenField)
                        dropCategory = CType(ListView1.Items(intCount).FindControl("drpCatrgory"), DropDownList)

                        If Not IsNothing(hdnTrno) Then
                            ' Val turns a blank or non-numeric hidden value into 0.
                            ' CallFill_LeaveApp then loads the application for that number, and a
                            ' False result skips the row.
                            obj.TransNo = Val(hdnTrno.Value.Trim() & "")
                            If obj.CallFill_LeaveApp(strmsg) Then

                                objWorkflow = New WorkFlowRules(Session("Provider"))
                                ' A maximum stage of 0, or a failed approver check for the
                                ' employee at that stage, stops the loop. The message names the
                                ' employee, with #EmployeeName and #EmployeeCode replaced from the
                                ' loaded application.
                                Dim stageNumber As Integer = objWorkflow.GetMaxStage(1, obj.TransNo)
                                If stageNumber = 0 Or (
                                        objWorkflow.ValidateApplicationApproverCheck(obj.EmpCode, 1, stageNumber) = False
                                    ) Then
                                    lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", obj.EmpName).Replace("#EmployeeCode", obj.EmpTcode)
                                    Exit For
                                End If

                                ' A locked date range blocks only approval. A reject ("R") on a
                                ' locked range still goes through.
                                Dim IsValidDayLock As Boolean = objDailyAttendance.chkIsDayLock(obj.EmpCode, obj.LeaveFromDate, obj.LeaveToDate)
                                If IsValidDayLock = True And drpAppStatus.SelectedValue = "A" Then
                                    lblErrMsg.Text = "* Can not approve some request as date is locked by admin. [" & obj.EmpTcode & " - " & Convert.ToString(obj.TransNo) & "]"
                                    Exit For
                                End If

                                ' The loaded dates are copied to hidden fields, and the cross-year
                                ' check below works from those copies.
                                hdnFromDate.Value = obj.LeaveFromDate
                                hdnToDate.Value = obj.LeaveToDate

                                ' The cross-year check runs only when from-date and to-date differ
                                ' after formatting with style 6, so single-day leave skips it.
                                If GlobalFunctions.FormatDate(hdnFromDate.Value, 6) <> GlobalFunctions.FormatDate(hdnToDate.Value, 6) Then
                                    Dim dateSeparator() As String = New String() {"-"}
                                    ' The formatted from-date is split on "-" and its third part
                                    ' is treated as a two-digit year. For example "24" becomes
                                    ' "2024" and is converted to 2024.
                                    Dim dateFrom() As String = GlobalFunctions.FormatDate(hdnFromDate.Value, 6).Split(dateSeparator, StringSplitOptions.RemoveEmptyEntries)
                                    Dim curYr As Integer = "20" & dateFrom(2)
                                    ' ReturnPeriod fills yrFrom and yrTo as yyyymm numbers, as the
                                    ' Substring calls show. For example, yrFrom 202404 becomes
                                    ' "04/01/2024", the first of the period. yrTo 202503 becomes
                                    ' the last day of March 2025.
                                    obj.ReturnPeriod(obj.GetCalNo(obj.Grade), curYr, hdnFromDate.Value, yrFrom, yrTo)
                                    Dim dFrom As DateTime = Convert.ToDateTime(GlobalFunctions.FormatDate(yrFrom.ToString().Substring(4, 2) + "/01/" + yrFrom.ToString().Substring(0, 4), 6))
                                    Dim dtTo As DateTime = GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(yrTo.ToString().Substring(4, 2)),
                                                Convert.ToInt32(yrTo.ToString().Substring(0, 4)))
                                    ' PL applications skip the period bound check when virtual
                                    ' balance is enabled.
                                    If hdnShowVirtualBalforPL.Value = "Y" And obj.AppType = "PL" Then
                                        'Cross year calculation not required if application type is PL and allow virtual balance is yes
                                    Else
                                        ' Leave ending outside the calculated period stops the
                                        ' whole handler (Exit Sub), not just this row.
                                        If hdnToDate.Value < dFrom Or hdnToDate.Value > dtTo Then
                                            lblErrMsg.Text = "* Can not approve as Cross year leave is restricted."
                                            Exit Sub
                                        End If
                                    End If
                                End If


                                'first check validations done if 'RestrictleavemusterasmarkDP' userseup is set to 'Y'
                                Dim objusersetup1 As New HRUserSetup.PayslipUserSetUp(Session("Provider"))
                                ' The setup is read again for each checked row, here only to get
                                ' the muster restriction flag.
                                objusersetup1.WebUserSetup()
                                Dim LeaveFound1 As Boolean = False

                                ' Applies only to approvals when the setup flag is "Y". The
                                ' application is reloaded and RestrictleaveforDP checks the muster
                                ' for the leave dates, using the day and half-day types. A hit
                                ' stops the whole handler.
                                If Convert.ToString(objusersetup1.RestrictleavemusterasmarkDP & "") = "Y" And drpAppStatus.SelectedItem.Text = "Approve" Then
                                    obj.TransNo = hdnTrno.Value
                                    If obj.CallFill_LeaveApp(strmsg) Then
                                        LeaveFound1 = obj.RestrictleaveforDP(obj.EmpCode, obj.LeaveFromDate, obj.LeaveToDate, obj.Type1, obj.Type2, obj.HalfType1, obj.HalfType2)
                                        If LeaveFound1 = True Then
                                            lblErrMsg.Text = "As 'DP' has been marked in the muster, the leave application cannot be approved."
                                            Exit Sub
                                        End If
                                    End If
                                    ' A message left in strmsg by the reload ends the handler with
                                    ' that message.
                                    If strmsg <> "" Then
                                        lblErrMsg.Text = strmsg
                                        Exit Sub
                                    End If
                                End If
                                ' The status, remark, approval date and approver fields are filled
                                ' only for a non-zero transaction number.
                                If Val(obj.TransNo & "") <> 0 Then
                                    obj.IsEditable = "Y"
                                    obj.AppStatus = drpAppStatus.SelectedValue
                                    ' The remark is cut to 255 characters. For example, a
                                    ' 300-character remark is saved as its first 255 characters.
                                    If txtRemark.Text.Trim.Length > 255 Then
                                        obj.AdminFeedback = txtRemark.Text.Trim.Substring(0, 255)
                                    Else
                                        obj.AdminFeedback = txtRemark.Text.Trim
                                    End If
                                    ' The approval date is today's date with no time part. The
                                    ' current employee is recorded as both the final and the
                                    ' actual approver.
                                    obj.ApprovedDate = System.DateTime.Now.Date
                                    obj.FinalApproverEmpCode = General.GetCurrentEmp()
                                    obj.ActualApproverCode = General.GetCurrentEmp()
                                    ' The dropdown is visible only when ListView1_ItemDataBound
                                    ' filled it. Count > 1 means real categories exist beyond the
                                    ' blank first item. A blank or "0" choice then blocks the
                                    ' action unless the setup allows approval without a category.
                                    If dropCategory.Visible = True Then
                                        If dropCategory.Items.Count > 1 And (dropCategory.SelectedValue.Trim() = String.Empty Or dropCategory.SelectedValue.Trim() = "0") Then
                                            If Not hdnAppWithOutLvCat.Value = "Y" Then
                                                lblErrMsg.Text = "* Please select a Leave Category."
                                                Exit For
                                            End If
                                        ElseIf hdnAllowToChangeCategory.Value = "Y" And Val(dropCategory.SelectedValue) > 0 Then
                                            obj.LeaveReasonId = CInt(dropCategory.SelectedValue)
                                        End If
                                    End If

                                    ' A failed save shows SaveFill's message, or a generic one, in
                                    ' lblMsg, and the remaining checked rows are not processed.
                                    If obj.SaveFill(False, strmsg, False, False) = False Then
                                        If strmsg <> "" Then
                                            lblMsg.Text = strmsg
                                        Else
                                            lblMsg.Text = "Record not saved"
                                        End If
                                        blnIsSaved = False
                                        Exit For
                                    Else
                                        blnIsSaved = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Reached after the loop. When no row was checked, nothing was saved and only this
            ' message is shown.
            If anyselection = False Then lblErrMsg.Text = "* Please select a record" : Exit Sub
            ' blnIsSaved reflects the last row processed. If a later row set an error after an
            ' earlier save, lblErrMsg is no longer blank and the page stays so the message can be
            ' read. Passing False to Redirect lets the response finish without aborting the thread
            ' inside the Try.
            If blnIsSaved = True AndAlso lblErrMsg.Text = "" Then
                FillLeaveList()
                Response.Redirect("~/HodReqHome.aspx?cl=" & General.EncodeData("leave"), False)
            ElseIf blnIsSaved = False Then
            End If

        Catch ex As Exception
            Dim strmsg As String = ex.Message
            lblErrMsg.Text = strmsg
        End Try
    End Sub

    ''' <summary>
    ''' Resets every field of the shared application object between rows. Any exception from
    ''' ResetFields is swallowed, so processing continues with whatever state remains.
    ''' </summary>
    Private Sub EmptyFill(ByRef objClear As EmpLeaveApp)
        Try
            objClear.ResetFields()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per row during ListView1.DataBind. It uses obj, objempinfo and dsAttenTypeMaster
    ''' prepared by FillLeaveList, and reads the user setup again for each row.
    ''' </summary>
    Protected Sub ListView1_ItemDataBound(sender As Object, e As ListViewItemEventArgs) Handles ListView1.ItemDataBound
        objUserSetup = New PayslipUserSetUp(Session("Provider"))
        objUserSetup.WebUserSetup()
        ' Rows with an even data index (0, 2, 4 …) get the alternate-row class. This replaces
        ' whatever class attribute the div had.
        If e.Item.DataItemIndex Mod 2 = 0 Then
            Dim rowItem As HtmlControl = CType(e.Item.FindControl("divBox"), HtmlControl)
            If Not IsNothing(rowItem) Then
                rowItem.Attributes.Add("class", "boxContent LeaveLstAlternateRow")
            End If
        End If

        Dim hdnAppStatus As HiddenField = CType(e.Item.FindControl("hdnAppStatus"), HiddenField)

        Dim lblFrom_Date As Label = CType(e.Item.FindControl("lblFrom_Date"), Label)
        Dim lblFrom_Day As Label = CType(e.Item.FindControl("lblFrom_Day"), Label)

        Dim lblTo_Date As Label = CType(e.Item.FindControl("lblTo_Date"), Label)
        Dim lblTo_Day As Label = CType(e.Item.FindControl("lblTo_Day"), Label)

        Dim lblApply_Date As Label = CType(e.Item.FindControl("lblApply_Date"), Label)

        Dim hdnCategory As HiddenField = e.Item.FindControl("hdnCategory")
        Dim hdnLeaveType As HiddenField = CType(e.Item.FindControl("hdnLeaveType"), HiddenField)
        Dim dropCategory As DropDownList = CType(e.Item.FindControl("drpCatrgory"), DropDownList)
        Dim lblCategory As Label = CType(e.Item.FindControl("lblCategory"), Label)
        Dim hdnLeaveResion As HiddenField = CType(e.Item.FindControl("hdnLeaveResion"), HiddenField)
        Dim SqlDataSource3 As SqlDataSource = CType(e.Item.FindControl("SqlDataSource3"), SqlDataSource)
        Dim lblEmp_code As Label = e.Item.FindControl("lblTransNo")
        Dim lblCoAdjustmentDate As Label = CType(e.Item.FindControl("LblCoAdjustmentDate"), Label)
        Dim lblCoadjust As Label = CType(e.Item.FindControl("LblCoadjust"), Label)


        If Not IsNothing(lblApply_Date) Then
            If lblApply_Date.Text.Trim() <> "" Then
                ' Non-blank dates are reformatted with the same style 6 used elsewhere, so the
                ' day-name step below can parse them.
                lblApply_Date.Text = GlobalFunctions.FormatDate(lblApply_Date.Text, 6)
            End If
        End If

        If Not IsNothing(lblFrom_Date) And Not IsNothing(lblFrom_Day) Then
            If lblFrom_Date.Text.Trim <> "" Then
                lblFrom_Date.Text = GlobalFunctions.FormatDate(lblFrom_Date.Text, 6)
                ' The day name comes from the formatted date and is cut to three letters. For
                ' example "Wednesday" becomes "Wed".
                lblFrom_Day.Text = Convert.ToString(Convert.ToDateTime(lblFrom_Date.Text).DayOfWeek.ToString & "")
                If lblFrom_Day.Text.Length > 3 Then
                    lblFrom_Day.Text = lblFrom_Day.Text.Substring(0, 3)
                End If
            End If
        End If

        ' When there is no CO adjustment date, both the date and its caption label are hidden, so
        ' no empty caption is shown.
        If lblCoAdjustmentDate.Text.Trim() <> "" Then
            lblCoAdjustmentDate.Text = GlobalFunctions.FormatDate(lblCoAdjustmentDate.Text, 6)
        Else
            lblCoAdjustmentDate.Visible = False
            lblCoadjust.Visible = False
        End If

        ' When approvers may change categories, "Recent Applications" rows get a dropdown of
        ' reasons. Other filters only show the stored category text.
        If hdnAllowToChangeCategory.Value = "Y" Then
            dropCategory.DataSource = Nothing
            dropCategory.DataBind()
            If hdnReqestFilter.Value = "Recent Applications" Then
                lblCategory.Text = "Leave Category :"
                ' obj configures the row's own SqlDataSource3 with a Type 'L' filter before the
                ' dropdown is bound, using Remark as text and ReasonId as value.
                obj.GetLeaveReasonsList(SqlDataSource3, 1, " and Type='L' ")
                dropCategory.DataTextField = "Remark"
                dropCategory.DataValueField = "ReasonId"
                dropCategory.DataBind()
                ' The blank item is inserted after binding, so the bind does not remove it. It is
                ' the "no category" choice that btnSave_Click checks for.
                dropCategory.Items.Insert(0, New ListItem(String.Empty, String.Empty))
                dropCategory.SelectedIndex = 0
                ' The application's stored category is preselected only when it is a positive id.
                ' Otherwise the blank item stays selected.
                If Val(hdnCategory.Value) > 0 Then
                    dropCategory.SelectedValue = hdnCategory.Value
                End If
                dropCategory.Visible = True
            Else
                lblCategory.Text = "Leave Category : " + hdnLeaveResion.Value
            End If
        End If
        If Not IsNothing(lblTo_Date) And Not IsNothing(lblTo_Day) Then
            If lblTo_Date.Text.Trim <> "" Then
                lblTo_Date.Text = GlobalFunctions.FormatDate(lblTo_Date.Text, 6)
                ' Same formatting and three-letter day name as the from-date above.
                lblTo_Day.Text = Convert.ToString(Convert.ToDateTime(lblTo_Date.Text).DayOfWeek.ToString & "")
                If lblTo_Day.Text.Length > 3 Then
                    lblTo_Day.Text = lblTo_Day.Text.Substring(0, 3)
                End If
            End If
        End If

        Dim lblStartType As Label = e.Item.FindControl("lblStartType")
        Dim lblLastType As Label = e.Item.FindControl("lblLastType")

        Dim hdnType1 As HiddenField = e.Item.FindControl("hdntype1")
        Dim hdnhalftype1 As HiddenField = e.Item.FindControl("hdnhalftype1")
        Dim hdnType2 As HiddenField = e.Item.FindControl("hdntype2")
        Dim hdnhalftype2 As HiddenField = e.Item.FindControl("hdnhalftype2")

        If Not IsNothing(hdnType1) And Not IsNothing(hdnhalftype1) And Not IsNothing(lblStartType) Then
            ' A type of "H" marks a half day, and its half type is shown in brackets next to the
            ' date.
            If hdnType1.Value = "H" Then
                lblStartType.Text = "[" & hdnhalftype1.Value & "]"
            End If
        End If
        If Not IsNothing(hdnType2) And Not IsNothing(hdnhalftype2) And Not IsNothing(lblLastType) Then
            If hdnType2.Value = "H" Then
                lblLastType.Text = "[" & hdnhalftype2.Value & "]"
            End If
        End If


        Dim lblDays As Label = e.Item.FindControl("lblDays")
        If Not IsNothing(lblDays) Then
            ' Whole values show no decimals and fractional values show one. For example "2"
            ' becomes "2", and "1.50" becomes "1.5".
            If lblDays.Text.Contains(".") = False Then
                lblDays.Text = String.Format("{0:0}", Val(lblDays.Text & ""))
            Else
                lblDays.Text = String.Format("{0:0.0}", Val(lblDays.Text & ""))
            End If
        End If

        Dim lblLeaveType As Label = e.Item.FindControl("lblLeaveType")
        If Not IsNothing(lblLeaveType) And Not IsNothing(dsAttenTypeMaster) Then
            If Not IsNothing(dsAttenTypeMaster.Tables(0)) Then
                ' Quotes in the leave type are doubled so the RowFilter expression stays valid.
                ' The first matching row's column 6 is used as a colour name. The filter is
                ' cleared afterwards so the next row starts from the full table.
                dsAttenTypeMaster.Tables(0).DefaultView.RowFilter = "UserAttenType = '" & lblLeaveType.Text.Replace("'", "''") & "'"
                If dsAttenTypeMaster.Tables(0).DefaultView.Count > 0 Then
                    lblLeaveType.ForeColor = Drawing.Color.FromName(dsAttenTypeMaster.Tables(0).DefaultView(0).Item(6) + "")
                End If
                dsAttenTypeMaster.Tables(0).DefaultView.RowFilter = ""
            End If
        End If

        Dim chkSelect As CheckBox = e.Item.FindControl("chkItem")
        If Not IsNothing(chkSelect) Then
            ' Checkboxes show only for "Recent Applications", matching the edit panel shown by
            ' Page_Load.
            If Convert.ToString(hdnReqestFilter.Value & "") <> "Recent Applications" Then
                chkSelect.Visible = False
            End If
        End If

        Dim hdnEmpid As HiddenField = e.Item.FindControl("hdnEmpid")
        If Not IsNothing(hdnEmpid) Then
            If Not IsNothing(objempinfo) Then

                Dim imgEmpPhoto As HtmlControl = CType(e.Item.FindControl("imgEmpPhoto"), HtmlControl)
                Dim lblDesigName As Label = CType(e.Item.FindControl("lblDesigName"), Label)
                Dim lbldept As Label = CType(e.Item.FindControl("lbldept"), Label)

                If Not IsNothing(imgEmpPhoto) And Not IsNothing(lblDesigName) And Not IsNothing(lbldept) Then
                    ' Employee info is loaded per row from the hidden id. The stored photo is used
                    ' only when it is named and found on disk. Otherwise the default EmpPhoto.jpg
                    ' is shown.
                    objempinfo.CallFill_EmpInfo(Convert.ToInt32(Val(hdnEmpid.Value & "")))
                    If objempinfo.Photo.Trim() <> "" And General.CheckFileExists(General.GetUserDataPath(Leave_EmpPhotos, objempinfo.Photo)) = True Then
                        imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Leave_EmpPhotos, objempinfo.Photo, "~/"))
                    Else
                        ' image file path and not exist on directory location
                        imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Leave_EmpPhotos, "EmpPhoto.jpg", "~/"))
                    End If
                    lblDesigName.Text = objempinfo.DesigName
                    lbldept.Text = objempinfo.Dept
                End If
            End If
        End If

        Dim lblApprFeedback As Literal = CType(e.Item.FindControl("lblApprFeedback"), Literal)
        If Not IsNothing(lblApprFeedback) Then
            If lblApprFeedback.Text <> "" Then
                lblApprFeedback.Text = lblApprFeedback.Text
            End If
        End If

        Dim hdnTransNo As HiddenField = e.Item.FindControl("hdnTransNo")
        ' The full application is reloaded for this row to get its attachment and decide whether
        ' the balance button applies.
        obj.TransNo = hdnTransNo.Value

        Dim strmsg As String = ""

        Dim hdnSpineLeaveType As HiddenField
        Dim hdnRefno As HiddenField
        Dim hdnIseditable As HiddenField
        Dim btnView As LinkButton

        ' This hidden field is page-level and reused for every row, so it is cleared first to stop
        ' one row's document appearing on the next.
        hdnUploadedFile.Value = ""
        If obj.CallFill_LeaveApp(strmsg) Then
            hdnUploadedFile.Value = Convert.ToString(obj.AppDocs & "")
            Dim divTable As System.Web.UI.HtmlControls.HtmlGenericControl _
                = TryCast(e.Item.FindControl("divLeaveBalanceTable"), System.Web.UI.HtmlControls.HtmlGenericControl)

            hdnRefno = CType(e.Item.FindControl("hdnRefno"), HiddenField)
            hdnSpineLeaveType = CType(e.Item.FindControl("hdnSpineLeaveType"), HiddenField)
            hdnIseditable = CType(e.Item.FindControl("hdnIseditable"), HiddenField)
            btnView = CType(e.Item.FindControl("btnView"), LinkButton)

            hdnDontShowLeaveOnApproving.Value = Convert.ToString(objUserSetup.DontShowLeaveOnApproving & "")
            ' The balance button is hidden when the application has a non-zero reference number,
            ' when the setup says not to show leave on approving, when the type is LWP, or when
            ' the status is anything but "I". The table itself always starts hidden and
            ' ListView1_ItemCommand toggles it.
            If Not Val(hdnRefno.Value) = 0 Or hdnDontShowLeaveOnApproving.Value = "Y" Or hdnSpineLeaveType.Value = "LWP" Or Not Convert.ToString(hdnAppStatus.Value) = "I" Then
                btnView.Visible = False
            End If
            divTable.Visible = False
        End If
        Dim lblAppDocs As Label = CType(e.Item.FindControl("lblAppDocs"), Label)

        Dim lnkLeaveDoc As HyperLink = CType(e.Item.FindControl("lnkLeaveDoc"), HyperLink)
        If Not hdnUploadedFile.Value.Trim = String.Empty Then
            lnkLeaveDoc.Visible = True
            lblAppDocs.Visible = True
            lnkLeaveDoc.Target = "_blank"
            lnkLeaveDoc.Text = hdnUploadedFile.Value.Remove(0, ("Leave_" & obj.EmpTcode & "_").Length)
            ' The download link is built from the leave document folder and the stored file name,
            ' and opens in a new window.
            lnkLeaveDoc.NavigateUrl = General.GetDownloadURL(Leave_DocPath, hdnUploadedFile.Value, "", "~/", True)
            lnkLeaveDoc.Text = "View Document"
        Else
            lnkLeaveDoc.Visible = False
            lblAppDocs.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' A page change rebinds through FillLeaveList so obj, objempinfo and the attendance types
    ''' exist again for ListView1_ItemDataBound.
    ''' </summary>
    Protected Sub ListView1_PagePropertiesChanged(sender As Object, e As EventArgs) Handles ListView1.PagePropertiesChanged
        FillLeaveList()
    End Sub

    ''' <summary>
    ''' hdnTotalRecordCount is set by SqlDataSource1_Selected during the select. With 5 or fewer
    ''' records the pager is hidden. For example, 3 records show on one page with no pager.
    ''' </summary>
    Protected Sub ListView1_DataBound(sender As Object, e As EventArgs) Handles ListView1.DataBound
        If ListView1.Items.Count = 0 Then
            lblMsg.Text = "No details found."
        ElseIf Val(hdnTotalRecordCount.Value & "") <= 5 Then
            Dim PanelPage As System.Web.UI.HtmlControls.HtmlControl = Nothing
            PanelPage = CType(ListView1.FindControl("divPager"), System.Web.UI.HtmlControls.HtmlControl)
            If Not IsNothing(PanelPage) Then
                PanelPage.Visible = False
            End If
        End If
    End Sub


    Protected Sub SqlDataSource1_Selected(sender As Object, e As SqlDataSourceStatusEventArgs) Handles SqlDataSource1.Selected
        ' AffectedRows of the select gives the total number of applications returned, which
        ' ListView1_DataBound uses to decide on the pager.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows)
    End Sub

    ''' <summary>
    ''' Handles the row's "ViewGrid" command. The button text acts as the open/closed state: "View
    ''' Leave Balance" builds and shows the table, and any other text hides it.
    ''' </summary>
    Protected Sub ListView1_ItemCommand(sender As Object, e As ListViewCommandEventArgs) Handles ListView1.ItemCommand
        If String.Equals(e.CommandName, "ViewGrid") Then
            Dim objDailyAtt As New SpineAttendance.DailyAttendance(Session("Provider"))
            obj = New EmpLeaveApp()
            Dim dtView As New DataView
            ' The attendance types are loaded fresh here because dsAttenTypeMaster is only filled
            ' when FillLeaveList runs, which this postback does not do.
            dtView.Table = objDailyAtt.FillAttenType(False).Tables(0)

            Dim divTable As System.Web.UI.HtmlControls.HtmlGenericControl _
                = TryCast(e.Item.FindControl("divLeaveBalanceTable"), System.Web.UI.HtmlControls.HtmlGenericControl)


            Dim btnView As LinkButton = TryCast(e.Item.FindControl("btnView"), LinkButton)


            Dim lblLeaveType As Label = TryCast(e.Item.FindControl("lblLeaveType"), Label)
            Dim lblEmp_Code As Label = TryCast(e.Item.FindControl("lblTransNo"), Label)
            Dim lblFrom_Date As Label = TryCast(e.Item.FindControl("lblFrom_Date"), Label)
            Dim lblEmpcode As Label = TryCast(e.Item.FindControl("lblEmp_Code"), Label)

            Dim hdnRefno As HiddenField = TryCast(e.Item.FindControl("hdnRefno"), HiddenField)

            ' The HTML is rebuilt only when opening, so a reopen shows balances freshly read for
            ' the application.
            If btnView.Text = "View Leave Balance" Then

                Dim html As New StringBuilder

                html.AppendLine("<table class='mGrid'>")
                html.AppendLine("    <tr>")
                html.AppendLine("        <td class='SpineSubHead1'>Op. Bal. </td>")
                html.AppendLine("        <td class='SpineSubHead1'>Ench/Adj. </td>")
                html.AppendLine("        <td class='SpineSubHead1'>Apply</td>")
                html.AppendLine("        <td class='SpineSubHead1'>After Appr.</td>")
                If hdnShowVirtualBalforPL.Value = "Y" Then
                    html.AppendLine("        <td class='SpineSubHead1'>Virtual Bal</td>")
                End If
                html.AppendLine("    </tr>")

                Dim retStr As String = ""
                Dim strSpineType As String = ""
                Dim BalAfterApprForVirtualBal As String = "0.00"
                ' The transaction number is read from the row's lblTransNo label and used to
                ' reload the application with its balances.
                obj.TransNo = lblEmp_Code.Text
                Dim Balafterapply As Decimal = 0.0

                If obj.CallFill_LeaveApp(retStr) Then
                    ' The displayed leave type is mapped to its SpineType, which picks the balance
                    ' fields below. No match leaves strSpineType empty, and only the header row is
                    ' written.
                    dtView.RowFilter = "UserAttenType='" & lblLeaveType.Text.Replace("'", "''") & "'"
                    If dtView.Count > 0 Then
                        strSpineType = dtView(0).Item("SpineType")
                    End If
                    If strSpineType = "PL" Then

                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalPL, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjPL, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.PL, "0.00") & "</td>")
                        ' A non-zero reference number adds the applied days back, otherwise they
                        ' are subtracted. For example, with BalPL 10, Ench_AdjPL 2 and PL 3, the
                        ' result is 10-2-3 = 5.00, or 10-2+3 = 11.00 when a reference exists.
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalPL & "")) - Val(obj.Ench_AdjPL) + Val(Convert.ToString(obj.PL & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalPL & "")) - Val(obj.Ench_AdjPL) - Val(Convert.ToString(obj.PL & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            Dim Period As String
                            Dim arrSeparator() As String = New String() {"-"}

                            Dim month As String
                            ' The month is zero-padded so the period is yyyymm. For example, March
                            ' 2024 gives "202403".
                            If obj.AppDate.Month < 10 Then
                                month = "0" & obj.AppDate.Month

                            Else
                                month = obj.AppDate.Month
                            End If
                            Period = obj.AppDate.Year & "" & month
                            objempinfo = New SpineHREss.EmpInfo(Session("Provider"))
                            objempinfo.CallFill_EmpInfo(obj.EmpCode)
                            ' GetLeavePeriodForCrossYear fills year1 and Year2 as yyyymm values.
                            ' These become period start and end dates. For example, 202404 gives
                            ' "01-Apr-2024" and 202503 gives "31-Mar-2025", using DaysInMonth for
                            ' the last day.
                            obj.GetLeavePeriodForCrossYear(Period, obj.EmpCode)
                            If obj.year1 IsNot Nothing Or obj.Year2 IsNot Nothing Then

                                hdnPeriodFromDate.Value = "01" & "-" & MonthName(Convert.ToInt32(Convert.ToString(obj.year1).Substring(4, 2)), True) & "-" & Convert.ToString(obj.year1).Substring(0, 4)
                                hdnPeriodToDate.Value = Convert.ToString(Date.DaysInMonth(Convert.ToString(obj.Year2).Substring(0, 4), Convert.ToString(obj.Year2).Substring(4, 2))) & "-" & MonthName(Convert.ToInt32(Convert.ToString(obj.Year2).Substring(4, 2)), True) & "-" & Convert.ToString(obj.Year2).Substring(0, 4)

                            End If
                            hdnLastWorkingDate.Value = CDate(objempinfo.ResignDate)
                            IsNewEmployee = False
                            IsLessPeriodDate = False
                            Dim objClsShift As New Shifts(System.Web.HttpContext.Current.Session("Provider"))
                            ' The employee's last processed monthly date is the starting point
                            ' from which monthly increments are counted.
                            objClsShift.GetLastProcessDateForPrvMntShiftChangeRequest(obj.EmpCode)
                            hdnLastProcessDate.Value = objClsShift.MonthlyToDate
                            hdnLeaveAppliedFromDate.Value = obj.LeaveFromDate
                            Dim IncrementValue As Double
                            ' GetIncrementValue returns the per-month amount added to the virtual
                            ' balance, chosen by the setup's increment variable.
                            obj.GetIncrementValue(IncrementValue, obj.EmpCode, hdnMonthlyIncrVarforVirtualBal.Value)
                            hdnIncrementValue.Value = IncrementValue

                            ' The baseline is moved to the month before the period start when
                            ' processing lags behind the period. When there is no processed date,
                            ' it goes to the month before the period start if the employee joined
                            ' earlier. Otherwise it goes to the month before joining, and the
                            ' employee is flagged as new.
                            If Not hdnPeriodFromDate.Value = "" Then
                                If CDate(hdnLastProcessDate.Value) <> Nothing Then
                                    If CDate(hdnLastProcessDate.Value) < CDate(hdnPeriodFromDate.Value) Then
                                        IsLessPeriodDate = True
                                        hdnLastProcessDate.Value = CDate(hdnPeriodFromDate.Value).AddMonths(-1)
                                    End If
                                Else
                                    If CDate(hdnLastProcessDate.Value) = Nothing Then
                                        If objempinfo.DoJoin < CDate(hdnPeriodFromDate.Value) Then
                                            IsLessPeriodDate = True
                                            hdnLastProcessDate.Value = CDate(hdnPeriodFromDate.Value).AddMonths(-1)
                                        Else
                                            IsNewEmployee = True
                                            hdnLastProcessDate.Value = CDate(objempinfo.DoJoin).AddMonths(-1)
                                        End If
                                    End If
                                End If
                            End If
                            ' The virtual balance is calculated only when leave starts after the
                            ' baseline, using the first nine characters of the displayed
                            ' from-date. For example, a 5.00 balance after apply, 3 months between
                            ' baseline and leave start, and a 1.5 increment give 5 + 3×1.5 = 9.50.
                            ' Otherwise the column shows 0.00.
                            If CDate(lblFrom_Date.Text.Substring(0, 9).Trim()) > CDate(hdnLastProcessDate.Value) Then
                                BalAfterApprForVirtualBal = CStr(Balafterapply)
                                Dim monthDiff As Long = DateDiff(DateInterval.Month, CDate(hdnLastProcessDate.Value), CDate(lblFrom_Date.Text.Substring(0, 9)))
                                BalAfterApprForVirtualBal = Format(CDbl(BalAfterApprForVirtualBal) + (monthDiff * CDbl(hdnIncrementValue.Value)), "0.00")

                            End If
                            html.AppendLine("        <td class='SpineSubHead'>" & BalAfterApprForVirtualBal & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "SL" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalSL, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjSL, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.SL, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalSL & "")) - Val(obj.Ench_AdjSL) + Val(Convert.ToString(obj.SL & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalSL & "")) - Val(obj.Ench_AdjSL) - Val(Convert.ToString(obj.SL & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            ' Non-PL types have no virtual balance, but the column is still filled
                            ' with 0.00 so rows line up with the header.
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "CL" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalCL, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjCL, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.CL, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalCL & "")) - Val(obj.Ench_AdjCL) + Val(Convert.ToString(obj.CL & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalCL & "")) - Val(obj.Ench_AdjCL) - Val(Convert.ToString(obj.CL & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "OL" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalOTH, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjOTH, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.OTH, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalOTH & "")) - Val(obj.Ench_AdjOTH) + Val(Convert.ToString(obj.OTH & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalOTH & "")) - Val(obj.Ench_AdjOTH) - Val(Convert.ToString(obj.OTH & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "CO-" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalCO, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjCO, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.CO, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalCO & "")) - Val(obj.Ench_AdjCO) + Val(Convert.ToString(obj.CO & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalCO & "")) - Val(obj.Ench_AdjCO) - Val(Convert.ToString(obj.CO & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "L1" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalL1, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjL1, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.L1, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL1 & "")) - Val(obj.Ench_AdjL1) + Val(Convert.ToString(obj.L1 & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL1 & "")) - Val(obj.Ench_AdjL1) - Val(Convert.ToString(obj.L1 & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "L2" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalL2, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjL2, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.L2, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL2 & "")) - Val(obj.Ench_AdjL2) + Val(Convert.ToString(obj.L2 & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL2 & "")) - Val(obj.Ench_AdjL2) - Val(Convert.ToString(obj.L2 & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "L3" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalL3, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjL3, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.L3, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL3 & "")) - Val(obj.Ench_AdjL3) + Val(Convert.ToString(obj.L3 & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL3 & "")) - Val(obj.Ench_AdjL3) - Val(Convert.ToString(obj.L3 & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "L4" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalL4, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjL4, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.L4, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL4 & "")) - Val(obj.Ench_AdjL4) + Val(Convert.ToString(obj.L4 & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL4 & "")) - Val(obj.Ench_AdjL4) - Val(Convert.ToString(obj.L4 & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    ElseIf strSpineType = "L5" Then
                        html.AppendLine("    <tr>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.BalL5, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.Ench_AdjL5, "0.00") & "</td>")
                        html.AppendLine("        <td class='SpineSubHead'>" & Format(obj.L5, "0.00") & "</td>")
                        If Val(hdnRefno.Value) <> 0 Then
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL5 & "")) - Val(obj.Ench_AdjL5) + Val(Convert.ToString(obj.L5 & ""))), "0.00")
                        Else
                            Balafterapply = Format((Val(Convert.ToString(obj.BalL5 & "")) - Val(obj.Ench_AdjL5) - Val(Convert.ToString(obj.L5 & ""))), "0.00")
                        End If

                        html.AppendLine("        <td class='SpineSubHead'>" & Format(Balafterapply, "0.00") & "</td>")
                        If hdnShowVirtualBalforPL.Value = "Y" Then
                            html.AppendLine("        <td class='SpineSubHead'>" & "0.00" & "</td>")
                        End If
                        html.AppendLine("    </tr>")
                    End If
                End If

                html.AppendLine("</table>")
                ' Only formatted numbers and fixed labels go into the table, and it replaces the
                ' row div's content on each open.
                divTable.InnerHtml = html.ToString

            End If
            ' After building (or not), the button text and table visibility are flipped together.
            ' The two spaces in "Hide  Leave Balance" make no difference, since only an exact
            ' "View Leave Balance" opens the table.
            If Not btnView Is Nothing AndAlso Not divTable Is Nothing Then
                If btnView.Text = "View Leave Balance" Then
                    divTable.Visible = True
                    btnView.Text = "Hide  Leave Balance"
                Else
                    divTable.Visible = False
                    btnView.Text = "View Leave Balance"
                End If
            End If
        End If
    End Sub
End Class
