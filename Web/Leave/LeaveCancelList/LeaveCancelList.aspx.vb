' Shows an employee's leave applications in one of several lists chosen by the encoded "rp" query
' value, and lets the employee raise a cancellation request against an approved leave or delete
' pending cancellation requests. Page_Load copies setup flags, holidays and weekly offs into
' hidden fields and binds the list through fillGridData only on the first load. Selecting a list
' item loads that application into the edit panel and keeps its approved dates and half-day codes
' in hidden fields and labels. btnSave_Click reads those values back, checks the requested range
' and half-day choices against them and the leave rules, then saves and redirects to the same
' list. The IsEmptyCall hidden field records that the edit panel is open, so later postbacks keep
' it visible and don't reset the dropdowns.
Imports System.Data
Imports System.Web
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Math
Imports SpineCommon

Partial Class Leave_LeaveCancelList
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Loaded in Page_Load with the employee's grade; it supplies the per-leave-type values written
    ''' into hdnExcWeeklyOffPH.
    ''' </summary>
    Private objLeaveSetup As HRUserSetup.WebSetUp
    ''' <summary>
    ''' Shared by fillGridData, ListView1_SelectedIndexChanged and btnDelete_Click, and created on
    ''' first use because a new page instance starts each request with it empty.
    ''' </summary>
    Private obj As HRLeave.EmpLeaveApp
    ''' <summary>
    ''' Created in btnSave_Click only to check whether the requested dates are locked.
    ''' </summary>
    Dim objAtten As SpineAttendance.DailyAttendance
    ''' <summary>
    ''' Used only inside Page_Load to build the leave-type setting string, and emptied again once
    ''' that string is stored.
    ''' </summary>
    Dim sb As StringBuilder
    ''' <summary>
    ''' Receives the message from CallFill_LeaveApp when an application is loaded for editing.
    ''' </summary>
    Dim ErrorMsg As String = ""
    ''' <summary>
    ''' Gives the leave-cancel and half-day settings that Page_Load copies into hidden fields for
    ''' client script and for btnSave_Click.
    ''' </summary>
    Private objUserSetup As HRUserSetup.PayslipUserSetUp
    ''' <summary>
    ''' Created per save to check that approvers and workflow rules exist before any date checks
    ''' run.
    ''' </summary>
    Private objWorkflow As SpineWorkFlow.WorkFlowRules

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A new builder on every request, so the setting string is rebuilt from scratch each time.
        sb = New StringBuilder
        lblErrMsg.Text = ""
        lblMsg.Text = ""
        ' Hidden by default; only the "Recent Applications" list shows it, because only pending
        ' cancellation requests can be deleted.
        btnDelete.Visible = False
        ' Client-side hooks recheck the dates and recompute the day count in lblDays when dates,
        ' leave type or half choices change.
        txtFromDate.Attributes.Add("onchange", "ValidateDate('txtFromDate');")
        txtToDate.Attributes.Add("onchange", "ValidateDate('txtToDate');")
        dpLeaveType.Attributes.Add("onchange", "SetLeaveType('lblDays');")
        dpHalfType1.Attributes.Add("onchange", "SetLeaveType('lblDays');")
        dpHalfType2.Attributes.Add("onchange", "SetLeaveType('lblDays');")
        lblTopHeader.Text = "Leave Cancellation"
        spNote.Visible = False
        lvnote.Visible = False

        ' The decoded rp value selects the list: it fixes hdnLeaveAction, which fillGridData
        ' passes to the data query and which every handler later tests, plus the header and the
        ' help note. Only "For Cancellation" sets hdnReqType to "LEAVE", which DisableDPType and
        ' btnSave_Click rely on for the half-day rules. An rp value that matches none of the
        ' branches leaves these fields as they were.
        If DecodeData(Request("rp")) = "For Cancellation" Then
            hdnReqType.Value = "LEAVE"
            hdnLeaveAction.Value = "For Cancellation"
            lblHeader.Text = "For Cancellation"
            lvnote.Attributes.Add("srcdoc", GlobalFunctions.HtmlDecode(System.Convert.ToString("For Leave cancellation, Select the approved leaves from the list mention below. <br /> " _
            & "It will not display approved leaves older than 6 months (Comparison will be done from application From date). <br/> <br />" _
            & "Following are the list of leaves which are applied and already approved, Which can be requested for cancellation")))
            spNote.Visible = True
            lvnote.Visible = True
        ElseIf DecodeData(Request("rp")) = "Recent Applications" Then
            hdnLeaveAction.Value = "Recent Applications"
            lblHeader.Text = "Recent Applications"
            btnDelete.Visible = True
            lvnote.Attributes.Add("srcdoc", GlobalFunctions.HtmlDecode("List of Cancellation applied by you which are pending to approve"))
            spNote.Visible = True
            lvnote.Visible = True
        ElseIf DecodeData(Request("rp")) = "Cancelled Approved Applications" Then
            hdnLeaveAction.Value = "Cancelled Approved Applications"
            lblHeader.Text = "Approved Applications"
            lvnote.Attributes.Add("srcdoc", GlobalFunctions.HtmlDecode("List of Cancellation request which are approved"))
            spNote.Visible = True
            lvnote.Visible = True
        ElseIf DecodeData(Request("rp")) = "Rejected Applications" Then
            hdnLeaveAction.Value = "Rejected Applications"
            lblHeader.Text = "Rejected Applications"
            lvnote.Attributes.Add("srcdoc", GlobalFunctions.HtmlDecode("List of Cancellation request which are rejected (Cancellation request once rejected cannot be re-applied for cancellation)"))
            spNote.Visible = True
            lvnote.Visible = True
        ElseIf DecodeData(Request("rp")) = "Lapsed Applications" Then
            hdnLeaveAction.Value = "Lapsed Applications"
            lblHeader.Text = "Lapsed Applications"
            lvnote.Attributes.Add("srcdoc", GlobalFunctions.HtmlDecode("List of Cancellation request which are lapsed (Cancellation request once lapsed cannot be re-applied for cancellation)"))
            spNote.Visible = True
            lvnote.Visible = True
        ElseIf DecodeData(Request("rp")) = "Cancelled Applications" Then
            hdnLeaveAction.Value = "Cancelled Applications"
            lblHeader.Text = "Cancelled Applications"
        ElseIf DecodeData(Request("rp")) = "History" Then
            hdnLeaveAction.Value = "History"
            lblHeader.Text = "History"
        End If
        ' The back link returns to the leave request home page; selecting an item later points it
        ' at this list instead.
        btnBack.NavigateUrl = Session("AppBaseUrl") & "/EmpReqHome.aspx?cl=" + General.EncodeData("leavecancel")


        Dim objLeaveApp As New HRLeave.EmpLeaveApp
        objUserSetup = New HRUserSetup.PayslipUserSetUp(Session("Provider"))
        objUserSetup.WebUserSetup()

        ' Settings go into hidden fields so client script can read them and btnSave_Click can read
        ' them back on postback without reloading the setup.
        hdnLeaveCancelAutoApprove.Value = objUserSetup.LeaveCancelAutoApprove
        hdnSLHalfMode.Value = objUserSetup.SLHalfMode
        hdnRestrictODforHalfDay.Value = objUserSetup.RestrictODforHalfDay
        hdnDisableHalfDayLeave.Value = System.Convert.ToString(objUserSetup.DisableHalfDayLeave + "")
        hdnRestrictLeaveCancelForProcMnth.Value = System.Convert.ToString(objUserSetup.RestrictLeaveCnclForProcMnth + "")
        hdnRestrictforTypeHalfDayLeave.Value = System.Convert.ToString(objUserSetup.DisableforTypeHalfDayLeave + "")

        ' The SL mode dropdown recalculates days only when SL half mode is on, and it is hidden by
        ' style in every case.
        If hdnSLHalfMode.Value = "1" Then
            dpSLMode.Attributes.Add("onchange", "SetLeaveType('lblDays'); ")
        End If
        dpSLMode.Style.Add("visibility", "hidden")

        Dim objEmpInfo As New SpineHREss.EmpInfo(Session("Provider"))
        objEmpInfo.CallFill_EmpInfo(GetCurrentEmp())
        ' The weekly-off list is wrapped in commas so that a Contains test for ",token," in
        ' btnSave_Click matches whole entries only and not part of a longer one.
        hdnWeeklyOff.Value = "," & objEmpInfo.wklyoff & ","
        hdnPH.Value = objLeaveApp.PaidHolidayList(Session("empCode"))
        hdnWeeklyOffDays.Value = objLeaveApp.WklyOffHolidayList(System.Convert.ToInt32(Session("empCode")))
        objLeaveSetup = New HRUserSetup.WebSetUp
        objLeaveSetup.FillLeaveSetting(Session("EmpGrade"), False)

        ' Builds pairs such as "PL^<value>;SL^<value>;...;LWP^LWP", joined by ";" with "^" between
        ' a leave type and its value; CheckExcludeWeeklyOff splits this string back into
        ' alternating keys and values.
        sb.Append("PL^")
        sb.Append(objLeaveSetup.priv_sand)
        sb.Append(";SL^")
        sb.Append(objLeaveSetup.sk_sand)
        sb.Append(";CL^")
        sb.Append(objLeaveSetup.cas_sand)
        sb.Append(";OL^")
        sb.Append(objLeaveSetup.oth_sand)
        sb.Append(";CO^")
        sb.Append(objLeaveSetup.com_sand)
        sb.Append(";L1^")
        sb.Append(objLeaveSetup.L1_sand)
        sb.Append(";L2^")
        sb.Append(objLeaveSetup.L2_sand)
        sb.Append(";L3^")
        sb.Append(objLeaveSetup.L3_sand)
        sb.Append(";L4^")
        sb.Append(objLeaveSetup.L4_sand)
        sb.Append(";L5^")
        sb.Append(objLeaveSetup.L5_sand)
        sb.Append(";LWP^LWP")

        objUserSetup.AttendanceSetup()
        objUserSetup.getAttendanceSetting()
        hdnExcWeeklyOffPHSetUp.Value = objUserSetup.Atten_BetweenWOPHtoAll

        ' The string is stored before the builder is emptied, so clearing it does not affect the
        ' hidden field.
        hdnExcWeeklyOffPH.Value = sb.ToString
        pnlEdit.Visible = False
        sb.Remove(0, sb.Length)
        ' EmptyFill resets the dropdowns only while no application is open; once
        ' SelectedIndexChanged has set IsEmptyCall to "1", the loaded choices survive each
        ' postback and the edit panel stays visible.
        If Me.IsEmptyCall.Value <> "1" Then
            Call EmptyFill()
        End If

        If Me.IsEmptyCall.Value = "1" Then
            pnlEdit.Visible = True
        End If

        ' Refreshed on each request; fillGridData and btnSave_Click parse it as an Integer.
        empCode.Value = CType(GetCurrentEmp(), String)
        ' On postbacks the list is not rebound here; paging, save and delete rebind it themselves,
        ' so event handlers see the items as they were posted.
        If IsPostBack Then Exit Sub
        divExpenseDetails.Visible = False
        Call fillGridData()
    End Sub

    ''' <summary>
    ''' Hands SqlDataSource1 to ApprovedLeaveList together with the current list name, then binds,
    ''' which raises SqlDataSource1_Selected (record count), ItemDataBound for each row and
    ''' ListView1_DataBound.
    ''' </summary>
    Private Sub fillGridData()
        If obj Is Nothing Then obj = New HRLeave.EmpLeaveApp

        obj.EmpCode = CType(empCode.Value, Integer)
        obj.ApprovedLeaveList(SqlDataSource1, hdnLeaveAction.Value, "---", "")
        ListView1.DataBind()

        ' With nothing pending in "Recent Applications" the delete button is hidden again, even
        ' though Page_Load showed it.
        If hdnLeaveAction.Value = "Recent Applications" Then
            If ListView1.Items.Count = 0 Then
                btnDelete.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refills the leave-type, full/half and half-type dropdowns with their default options and
    ''' sets the day count to 1; the second-day half type is given only the "First" option.
    ''' </summary>
    Private Sub EmptyFill()
        dpLeaveType.Items.Clear()
        dpLeaveType.Items.Add("")
        dpLeaveType.Items.Add("PL")
        dpLeaveType.Items.Add("CL")
        dpLeaveType.Items.Add("SL")
        dpLeaveType.Items.Add("OL")
        dpLeaveType.Items.Add("CO")
        dpLeaveType.Items.Add("LWP")
        dpLeaveType.Items.Add("CO+")
        dpLeaveType.Items.Add("L1")
        dpLeaveType.Items.Add("L2")
        dpLeaveType.Items.Add("L3")
        dpLeaveType.Items.Add("L4")
        dpLeaveType.Items.Add("L5")

        dpType1.Items.Clear()
        dpType1.Items.Add("Full")
        dpType1.Items.Add("Half")

        dpHalfType1.Enabled = False
        dpHalfType1.Items.Clear()
        dpHalfType1.Items.Add("First")
        dpHalfType1.Items.Add("Second")
        dpHalfType1.Text = "First"
        dpType2.Items.Clear()
        dpType2.Items.Add("Full")
        dpType2.Items.Add("Half")

        dpHalfType2.Items.Clear()
        dpHalfType2.Items.Add("First")

        dpHalfType2.Text = "First"
        lblDays.Value = "1"


        ' SL Full/Half options are filled only when SL half mode is enabled in the setup.
        If hdnSLHalfMode.Value = "1" Then
            dpSLMode.Items.Clear()
            dpSLMode.Items.Add("Full")
            dpSLMode.Items.Add("Half")
            dpSLMode.Text = "Full"

            If dpLeaveType.Text = "SL" Then
                lblDays.Value = "2"
            End If
        End If

        lblMsg.Text = ""


    End Sub

    ''' <summary>
    ''' Recomputes which day-type controls may be used before btnSave_Click reads their values: the
    ''' first-day half choice is enabled only for a half day. The second-day controls change only
    ''' when the range spans more than one day; a single-day range leaves them in their current
    ''' state. DisableDPType runs last so its restrictions override this.
    ''' </summary>
    Private Sub EnableDisableControl()
        dpType1.Disabled = False
        If dpType1.Value <> "Full" Then
            dpHalfType1.Enabled = True
        Else
            dpHalfType1.Enabled = False
        End If
        ' Both text boxes must hold parseable dates here, or CType throws.
        If CType(txtToDate.Text, DateTime) > CType(txtFromDate.Text, DateTime) Then
            If dpType2.Value <> "Full" Then

                dpType2.Disabled = False
                dpHalfType2.Enabled = True
            Else
                dpType2.Disabled = True
                dpHalfType2.Enabled = False
            End If
        End If
        DisableDPType()
    End Sub

    ''' <summary>
    ''' For leave requests, if the selected leave type's value appears anywhere in the configured
    ''' half-day-disabled list, all day-type controls are locked. For OD requests the same happens
    ''' when half-day OD is restricted ("Y"). The LEAVE test is a substring match, so a short code
    ''' such as "CO" also matches text such as "CO+".
    ''' </summary>
    Private Sub DisableDPType()
        If hdnReqType.Value = "LEAVE" Then
            If dpUDLeaveType.Items.Count > 0 And hdnDisableHalfDayLeave.Value.Trim() <> String.Empty Then
                If hdnDisableHalfDayLeave.Value.Contains(dpUDLeaveType.SelectedValue) Then
                    dpType1.Disabled = True
                    dpType2.Disabled = True
                    dpHalfType1.Enabled = False
                    dpHalfType2.Enabled = False

                End If
            End If
        ElseIf hdnReqType.Value = "OD" Then
            If hdnRestrictODforHalfDay.Value = "Y" Then
                dpType1.Disabled = True
                dpType2.Disabled = True
                dpHalfType1.Enabled = False
                dpHalfType2.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Paging needs a fresh bind because Page_Load binds only on the first request.
    ''' </summary>
    Protected Sub ListView1_PagePropertiesChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        fillGridData()
    End Sub

    ''' <summary>
    ''' Formats each bound row: an even DataItemIndex (0, 2, 4, ...) gets the alternate-row style,
    ''' and the raw labels are rewritten as captioned text.
    ''' </summary>
    Protected Sub ListView1_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.ListViewItemEventArgs)
        If e.Item.DataItemIndex Mod 2 = 0 Then
            Dim div As HtmlControl
            div = DirectCast(e.Item.FindControl("divBox"), HtmlControl)
            div.Attributes.Add("class", "boxContent ODLstAlternateRow")
        End If
        Dim lblFrom As Label
        lblFrom = e.Item.FindControl("lblFrom_Date")
        Dim lblTo As Label
        lblTo = e.Item.FindControl("lblTo_Date")
        Dim lblhalftypefrom As Label
        lblhalftypefrom = e.Item.FindControl("lblhalftype1")
        Dim lblhalftypeto As Label
        lblhalftypeto = e.Item.FindControl("lblhalftype2")
        Dim lblAppDays As Label
        lblAppDays = e.Item.FindControl("lblApp_Days")
        Dim lblRemarks As Label
        lblRemarks = e.Item.FindControl("lblRemarks")
        Dim lblAdminFeedback As Label
        lblAdminFeedback = e.Item.FindControl("lblAdminFeedback")
        Dim lblApprovedDate As Label
        lblApprovedDate = e.Item.FindControl("lblApprovedDate")
        Dim lblLeaveType As Label
        lblLeaveType = e.Item.FindControl("lblLeaveType")
        Dim lblAppStatus As Label
        lblAppStatus = e.Item.FindControl("lblAppState")

        ' Selection checkboxes appear only in the "Recent Applications" list, matching the delete
        ' button.
        Dim Chk As CheckBox = DirectCast(e.Item.FindControl("chkItem"), CheckBox)
        If hdnLeaveAction.Value = "Recent Applications" Then
            Chk.Visible = True
        Else
            Chk.Visible = False
        End If


        Dim lblContent As String
        Dim lblAppId As Label
        lblAppId = e.Item.FindControl("lblTransNo")
        ' Only the visible label gets the "App. ID:" prefix; SelectedIndexChanged and
        ' btnDelete_Click take the raw number from the hdnTransNo hidden field instead.
        If Not IsNothing(lblAppId) Then
            lblAppId.Text = "App. ID:  " & lblAppId.Text
        End If

        Dim strhalf2 As String = ""
        Dim strhalf1 As String = ""

        If Not IsNothing(lblhalftypefrom) Then
            strhalf1 = lblhalftypefrom.Text
        End If

        If Not IsNothing(lblhalftypeto) Then
            strhalf2 = lblhalftypeto.Text
        End If

        ' Combines the dates and half codes into one line; for example from date D1 with half "F"
        ' and to date D2 with no half gives "D1[F] To D2", with both dates passed through
        ' FormatDate.
        If Not IsNothing(lblFrom) Then

            If strhalf1 <> "" Then
                strhalf1 = "[" & strhalf1 & "]"
            End If
            If strhalf2 <> "" Then
                strhalf2 = "[" & strhalf2 & "]"
            End If

            lblContent = FormatDate(lblFrom.Text, 6) & strhalf1 & " To " & FormatDate(lblTo.Text, 6) & strhalf2
            lblFrom.Text = lblContent
        End If


        If Not IsNothing(lblAppDays) Then
            lblAppDays.Text = "App. Days:  " & lblAppDays.Text & "  (" & lblLeaveType.Text & ")"
        End If
        If Not IsNothing(lblRemarks) Then
            lblRemarks.Text = "Reason:  " & lblRemarks.Text
        End If
        If Not IsNothing(lblAdminFeedback) Then
            lblAdminFeedback.Text = "Admin Feedback:  " & lblAdminFeedback.Text
        End If
        If Not IsNothing(lblApprovedDate) Then
            lblApprovedDate.Text = "Approve Date:  " & FormatDate(lblApprovedDate.Text, 6)
        End If

        If Not IsNothing(lblAppStatus) Then
            lblAppStatus.Text = "App Status:  " & lblAppStatus.Text
        End If
    End Sub

    ''' <summary>
    ''' Only the "For Cancellation" and "Recent Applications" lists can open an item for editing;
    ''' selecting an item in any other list just reloads that list.
    ''' </summary>
    Protected Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try

            If hdnLeaveAction.Value = "For Cancellation" Or hdnLeaveAction.Value = "Recent Applications" Then
                txtFromDate.Text = ""
                txtToDate.Text = ""
                lblFromDay.Text = ""
                lblToDay.Text = ""
                lblErrMsg1.Text = ""
                txtRemark.Text = ""

                ' Once an item is opened, the help note is replaced with the rule that
                ' btnSave_Click enforces on the dates.
                lvnote.Attributes.Add("srcdoc", GlobalFunctions.HtmlDecode(System.Convert.ToString("For leave cancellation, from date should be same as approved from date OR to date should be same as approved to date. <br/>" & _
                      "<br/>Process data is not considered while showing leave balances.")))


                obj = New HRLeave.EmpLeaveApp

                Dim item As ListViewItem = ListView1.Items(ListView1.SelectedIndex)

                Dim lblRefAppNo As String = CType(item.FindControl("lblTransNo"), Label).Text

                ' The application number comes from the hidden field because the visible label was
                ' reformatted during binding; Val gives 0 when the value is not numeric.
                Dim strAppId As String = CType(item.FindControl("hdnTransNo"), HiddenField).Value

                Dim lblApp_From_Date As String = CType(item.FindControl("lblFrom_Date"), Label).Text
                Dim lblApp_To_Date As String = CType(item.FindControl("lblTo_Date"), Label).Text

                Dim lblApp_Day As String = CType(item.FindControl("lblApp_Days"), Label).Text
                Dim lblRemark As String = CType(item.FindControl("lblRemarks"), Label).Text
                Dim lblAdmin_Feedback As String = CType(item.FindControl("lblAdminFeedback"), Label).Text
                Dim lblApp_Status As String = CType(item.FindControl("lblAppState"), Label).Text
                Dim lblApprovedDate As String = CType(item.FindControl("lblApprovedDate"), Label).Text
                Dim lblAppType As String = CType(item.FindControl("lblLeaveType"), Label).Text
                Dim STR_Ref_Num As String = CType(item.FindControl("hdnRefNumber"), HiddenField).Value
                obj.TransNo = Val(strAppId)

                hdnAppId.Value = Val(strAppId)

                ' The reference number is stored only when the row has one; otherwise hdnAppId_Ref
                ' keeps whatever it held before.
                If System.Convert.ToString(STR_Ref_Num & "") <> "" Then
                    hdnAppId_Ref.Value = STR_Ref_Num
                End If

                If hdnSLHalfMode.Value = "1" And Left(dpSLMode.Text, 1) = "F" Then
                    obj.SLMode = SpineBase.ClsCommon.SLMode.Half
                Else
                    obj.SLMode = SpineBase.ClsCommon.SLMode.Full
                End If

                If hdnLeaveAction.Value = "Recent Applications" Then
                    obj.TransNo = hdnAppId.Value
                Else
                    obj.TransNo = hdnAppId.Value
                End If

                ' When the application loads, its approved dates are kept in hdnFromDate and
                ' hdnToDate, and btnSave_Click later compares the requested range against them. If
                ' loading fails, the panel still opens with the cleared fields.
                If obj.CallFill_LeaveApp(ErrorMsg) Then
                    lblApplyDate.Text = FormatDate(obj.AppDate, 6)
                    lblAppDateexd.Text = "App. Date: " & FormatDate(obj.AppDate, 6)
                    hdnFromDate.Value = FormatDate(obj.LeaveFromDate, 6)
                    hdnToDate.Value = FormatDate(obj.LeaveToDate, 6)
                    lblFromDtExd.Text = FormatDate(obj.LeaveFromDate, 6)
                    lblToDtexd.Text = FormatDate(obj.LeaveToDate, 6)
                    lblReasonexd.Text = "Reason : " & obj.Remarks
                    lblFeedbackexd.Text = "Approver Remark: " & obj.AdminFeedback

                    lblAppDaysexd.Text = "Apply Days: " & Val(obj.AppDay & "").ToString & " (" & obj.AppType & ")"
                    lblAppDays.Text = Val(obj.AppDay & "").ToString
                    If obj.AppStatus = "A" Then
                        lblApproveDtexd.Text = "Approve Date: " & FormatDate(obj.ApprovedDate, 6)
                    End If

                    ' The first nonzero balance column, checked in the order PL, CL, SL, LWP, OL,
                    ' CO, CO+, L1 to L5, names the leave type. For example PL = 0 and CL = 1.5
                    ' gives "CL". btnSave_Click uses this label to choose which column receives
                    ' the cancelled days.
                    If obj.PL > 0 Then
                        lblLeaveType.Text = "PL"
                    ElseIf obj.CL > 0 Then
                        lblLeaveType.Text = "CL"
                    ElseIf obj.SL > 0 Then
                        lblLeaveType.Text = "SL"
                    ElseIf obj.LWP > 0 Then
                        lblLeaveType.Text = "LWP"
                    ElseIf obj.OTH > 0 Then
                        lblLeaveType.Text = "OL"
                    ElseIf obj.CO > 0 Then
                        lblLeaveType.Text = "CO"
                    ElseIf obj.COPlus > 0 Then
                        lblLeaveType.Text = "CO+"
                    ElseIf obj.L1 > 0 Then
                        lblLeaveType.Text = "L1"
                    ElseIf obj.L2 > 0 Then
                        lblLeaveType.Text = "L2"
                    ElseIf obj.L3 > 0 Then
                        lblLeaveType.Text = "L3"
                    ElseIf obj.L4 > 0 Then
                        lblLeaveType.Text = "L4"
                    ElseIf obj.L5 > 0 Then
                        lblLeaveType.Text = "L5"
                    End If

                    dpLeaveType.Text = obj.AppType
                    dpUDLeaveType.Items.Clear()
                    ' The single dropdown entry shows the user-facing type name, and its value is
                    ' the internal type code that the CO check and the half-day rules test.
                    dpUDLeaveType.Items.Add(New ListItem(obj.UserAppType, obj.AppType))
                    dpUDLeaveType.SelectedItem.Text = obj.UserAppType
                    ' The original full/half and half codes are kept in labels so btnSave_Click
                    ' can require the cancellation's half choices to match them.
                    lblDAType1.Text = obj.Type1
                    lblHalfDAType1.Text = obj.HalfType1
                    lblDAType2.Text = obj.Type2
                    lblHalfDAType2.Text = obj.HalfType2

                    ' Half codes "F" and "S" are shown as "1st Half" and "2nd Half" under the day
                    ' count, once for each of the two days.
                    If lblHalfDAType1.Text = "F" Then
                        lblAppDays.Text = lblAppDays.Text & "<br/> 1st Half"
                    ElseIf lblHalfDAType1.Text = "S" Then
                        lblAppDays.Text = lblAppDays.Text & "<br/> 2nd Half"
                    End If
                    If lblHalfDAType2.Text = "F" Then
                        lblAppDays.Text = lblAppDays.Text & "<br/> 1st Half"
                    ElseIf lblHalfDAType2.Text = "S" Then
                        lblAppDays.Text = lblAppDays.Text & "<br/> 2nd Half"
                    End If

                    txtFromDate.Text = FormatDate(obj.LeaveFromDate, 6)
                    txtToDate.Text = FormatDate(obj.LeaveToDate, 6)

                    lblFromDay.Text = WeekdayName(Weekday(CDate(txtFromDate.Text), FirstDayOfWeek.Sunday))
                    lblToDay.Text = WeekdayName(Weekday(CDate(txtToDate.Text), FirstDayOfWeek.Sunday))


                    ' A first-day type of "F" means Full and any other value, including empty,
                    ' means Half; for the second day an empty type also means Full. The selected
                    ' index is set as well so the value matches the list position.
                    dpType1.Value = IIf(obj.Type1 = "F", "Full", "Half")
                    If dpType1.Value = "Full" Then
                        dpType1.SelectedIndex = 0
                    Else
                        dpType1.SelectedIndex = 1
                    End If
                    dpHalfType1.Text = IIf(obj.HalfType1 = "F" Or obj.HalfType1 = "", "First", "Second")

                    dpType2.Value = IIf(obj.Type2 = "F" Or obj.Type2 = "", "Full", "Half")
                    If dpType2.Value = "Full" Then
                        dpType2.SelectedIndex = 0
                    Else
                        dpType2.SelectedIndex = 1
                    End If
                    dpHalfType2.Text = IIf(obj.HalfType2 = "F" Or obj.HalfType2 = "", "First", "Second")

                    lblDays.Value = Val(obj.AppDay & "").ToString

                    ' The second-day type is enabled only for multi-day ranges; single-day
                    ' applications use only the first-day controls.
                    If CType(txtToDate.Text, DateTime) > CType(txtFromDate.Text, DateTime) Then
                        dpType2.Disabled = False

                    End If
                End If
                dpLeaveType.Enabled = False
                DisableDPType()


                divExpenseDetails.Visible = True
                divlistview.Visible = False
                isActiveDiv.Value = "0"

                btnDelete.Visible = False
                pnlEdit.Visible = True
                ' Setting this flag keeps the edit panel open and stops EmptyFill on the next
                ' Page_Load; the back link now returns to the current list rather than to the home
                ' page.
                Me.IsEmptyCall.Value = "1"
                btnBack.NavigateUrl = Session("AppBaseUrl") & "/Leave/LeaveCancelList.aspx?rp=" + General.EncodeData(hdnLeaveAction.Value)
            Else
                Response.Redirect(Session("AppBaseUrl") & "/Leave/LeaveCancelList.aspx?rp=" + General.EncodeData(hdnLeaveAction.Value), False)
            End If


        Catch ex As Exception
            GlobalFunctions.gException = ex
            Response.Redirect("~/ErrorPage.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Shows a message for an empty list and hides the pager when the record count from
    ''' SqlDataSource1_Selected is 5 or fewer; an empty count is read as 0 by Val.
    ''' </summary>
    Protected Sub ListView1_DataBound(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DataBound
        If ListView1.Items.Count = 0 Then
            lblMsg.Text = "No details found."
        Else
            If Val(hdnTotalRecordCount.Value & "") <= 5 Then
                Dim hdnPageEntries As HtmlControl = Nothing
                hdnPageEntries = DirectCast(ListView1.FindControl("divPager"), HtmlControl)

                If Not IsNothing(hdnPageEntries) Then
                    hdnPageEntries.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the requested cancellation in stages, setting an error label and returning at the
    ''' first failure. The stages are: workflow setup, weekly off and paid holiday, overlap with the
    ''' approved range, processed month, CO usage, existing cancellations, half-day rules, leave
    ''' rules, day lock, and matching half types. Only then does it save.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.isActiveDiv.Value = "0"

        Dim ds As DataSet
        Dim returnMsg As String = ""
        Dim strCheckType As String = ""
        ' The auto-approve setting applies only when both approved dates fall strictly after
        ' today. For example, with today the 10th, a leave for the 12th–14th uses the setting,
        ' while one for the 10th–14th gets "N". If either hidden date is empty, the value stays
        ' "", which is treated the same as not "Y".
        If hdnFromDate.Value.Trim <> String.Empty And hdnToDate.Value.Trim <> String.Empty Then
            If CDate(hdnFromDate.Value) > Date.Now.Date And CDate(hdnToDate.Value) > Date.Now.Date Then
                strCheckType = hdnLeaveCancelAutoApprove.Value
            Else
                strCheckType = "N"
            End If
        End If
        Me.objWorkflow = New SpineWorkFlow.WorkFlowRules(Session("provider"))
        If Not objWorkflow.ValidateWorkflow(SpineBase.ClsCommon.WorkFlowType.Leave, CType(empCode.Value, Integer)) Then
            lblErrMsg.Text = "* Approvers are not define for you, Contact your administrator."
        ElseIf Not objWorkflow.ValidateWorkflowRule(SpineBase.ClsCommon.WorkFlowType.Leave) Then
            lblErrMsg.Text = "Workflow is not properly defined, Contact your administrator."
        Else
            lblFromDay.Text = WeekdayName(Weekday(CDate(txtFromDate.Text), FirstDayOfWeek.Sunday))
            lblToDay.Text = WeekdayName(Weekday(CDate(txtToDate.Text), FirstDayOfWeek.Sunday))
            ' The weekly-off and holiday checks are skipped for the "O" application type and run
            ' only when the setting string marks the current leave type "WO/PH".
            If hdnLeaveAppType.Value <> "O" Then
                If CheckExcludeWeeklyOff(hdnExcWeeklyOffPH.Value) Then
                    If hdnWeeklyOff.Value <> "" Then
                        ' The token is the weekday number, counting Sunday as 1, followed by
                        ' GlobalFunctions.WeekNumber for the day of the month. A match against the
                        ' comma-wrapped list means the from date is a weekly off.
                        If hdnWeeklyOff.Value.Contains("," & Weekday(CType(txtFromDate.Text, Date), FirstDayOfWeek.Sunday).ToString & GlobalFunctions.WeekNumber(CType(txtFromDate.Text, Date).Day).ToString & ",") Then
                            lblErrMsg.Text = "* From date is not allowed, if it is weekly off."
                            Exit Sub
                        End If

                        If hdnWeeklyOff.Value.Contains("," & Weekday(CType(txtToDate.Text, Date), FirstDayOfWeek.Sunday).ToString & GlobalFunctions.WeekNumber(CType(txtToDate.Text, Date).Day).ToString & ",") Then
                            lblErrMsg.Text = "* To date is not allowed, if it is weekly off."
                            Exit Sub
                        End If
                    End If

                    If hdnPH.Value <> "" Then
                        ' This is a plain text match, so the date typed in the box must be written
                        ' in the same form as the entries returned by PaidHolidayList.
                        If (hdnPH.Value.Contains("," & txtFromDate.Text & ",")) Then
                            lblErrMsg.Text = "* From date is not allowed, if it is paid holiday."
                            Exit Sub
                        End If

                        If (hdnPH.Value.Contains("," & txtToDate.Text & ",")) Then
                            lblErrMsg.Text = "* To date is not allowed, if it is paid holiday."
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' The approved to date is the default end of the allowed range, and MaxToDate from
            ' ValidateLeaveforCancel replaces it when the query returns a non-null value.
            Dim ApproveToDate As Date = CType(hdnToDate.Value, DateTime)
            Dim objleave As New HRLeave.EmpLeaveApp
            objleave.EmpCode = CType(empCode.Value, Integer)
            ds = objleave.ValidateLeaveforCancel(returnMsg, txtFromDate.Text, txtToDate.Text, CType(hdnAppId.Value, Integer))
            If Not ds Is Nothing Then
                If ds.Tables(0).Rows.Count <> 0 Then
                    If Not IsDBNull(ds.Tables(0).Rows(0).Item("MaxToDate")) Then
                        ApproveToDate = ds.Tables(0).Rows(0).Item("MaxToDate")
                    End If
                End If
            End If
            ' At least one end must match the approved leave. For example, with an approval for
            ' the 10th–14th, a request for the 12th–14th passes because the to date matches, while
            ' the 11th–13th is rejected.
            If Not (CDate(txtFromDate.Text) = CDate(hdnFromDate.Value) Or CDate(txtToDate.Text) = CDate(hdnToDate.Value)) Then
                lblErrMsg.Text = "* Invalid date selection. From date or End date should be same as approved leave date. "
                Exit Sub
            Else
                ' In VB, And binds tighter than Or. The from date passes when it equals the
                ' approved from date or lies between that date and ApproveToDate. The to date
                ' passes when it equals ApproveToDate or lies in the same range.
                If (CDate(txtFromDate.Text) = CDate(hdnFromDate.Value) Or CDate(txtFromDate.Text) >= CDate(hdnFromDate.Value) And CDate(txtFromDate.Text) <= ApproveToDate) _
                        And (CDate(txtToDate.Text) = ApproveToDate Or CDate(txtToDate.Text) >= CDate(hdnFromDate.Value) And CDate(txtToDate.Text) <= ApproveToDate) Then
                Else
                    lblErrMsg.Text = "* Invalid date selection."
                    Exit Sub
                End If
                If hdnRestrictLeaveCancelForProcMnth.Value = "Y" Then
                    ' The processed-month check uses the approved from date, not the date typed in
                    ' the box.
                    If objleave.MonthProcessed(GetCurrentEmp(), System.Convert.ToDateTime(hdnFromDate.Value)) = True Then
                        lblErrMsg.Text = "* Cancellation is not allowed as salary month is processed for applied date(s)."
                        Exit Sub
                    End If
                End If

                ' For CO leave, the day count of the CO application must equal the days being
                ' cancelled. For example, a stored 2 against lblDays "1" is refused as a partial
                ' cancellation.
                If dpUDLeaveType.SelectedItem.Value = "CO" Then
                    Dim r_COAppId As String = String.Empty
                    Dim r_COAppDays As String = lblDays.Value
                    ds = objleave.ValidateLeaveforCOCancel(returnMsg, hdnAppId.Value)
                    If Not ds Is Nothing Then
                        If ds.Tables(0).Rows.Count <> 0 Then
                            r_COAppId = System.Convert.ToString(ds.Tables(0).Rows(0).Item("AppDay"))
                            If Val(r_COAppId & "") <> Val(r_COAppDays & "") Then
                                lblErrMsg.Text = "Partial " & dpUDLeaveType.SelectedItem.Text & " Leave Cancellation is not allowed as CO+ adjustment date is used."
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' Must run before the control states are read below, because the Enabled and
                ' Disabled flags decide which half types are saved.
                EnableDisableControl()
                ' In "Recent Applications" the existing cancellation request is updated, using its
                ' own number and stored reference. Otherwise a new request is created with TransNo
                ' 0 that refers to the approved application.
                If hdnLeaveAction.Value = "Recent Applications" Then
                    objleave.TransNo = System.Convert.ToInt32(hdnAppId.Value)
                    objleave.RefTransNo = hdnAppId_Ref.Value
                Else
                    objleave.TransNo = 0
                    objleave.RefTransNo = hdnAppId.Value

                End If
                objleave.EmpCode = System.Convert.ToInt32(empCode.Value)
                objleave.LeaveFromDate = CDate(txtFromDate.Text)
                objleave.LeaveToDate = CDate(txtToDate.Text)
                objleave.AppDay = CType(lblDays.Value, Single)
                objleave.Type1 = Left(dpType1.Items(dpType1.SelectedIndex).Value, 1)
                objleave.HalfType1 = Left(dpHalfType1.Text, 1)

                ' A half type is saved only when its dropdown is enabled; otherwise it is stored
                ' as empty.
                If dpHalfType1.Enabled = True Then
                    objleave.HalfType1 = Left(dpHalfType1.Text, 1)
                Else
                    objleave.HalfType1 = ""
                End If

                If dpType2.Disabled = False Then
                    objleave.Type2 = Left(dpType2.Items(dpType2.SelectedIndex).Value, 1)
                Else
                    objleave.Type2 = ""
                End If

                If dpHalfType2.Enabled = True Then
                    objleave.HalfType2 = Left(dpHalfType2.Text, 1)
                Else
                    objleave.HalfType2 = ""
                End If

                objleave.AppFlag = "I"
                objleave.IsEditable = "Y"
                objleave.LeaveType = IIf(hdnLeaveAppType.Value = "O", "O", "---")
                objleave.TransType = "N"
                objleave.AppDate = FormatDate(Date.Today.Date, 6)
                objleave.AppStatus = "I"
                objleave.AppType = dpLeaveType.SelectedItem.Text
                objleave.UserAppType = dpUDLeaveType.SelectedItem.Text

                ' Remarks are cut to their first 255 characters.
                If txtRemark.Text.Length > 255 Then
                    objleave.Remarks = txtRemark.Text.Substring(0, 255)
                Else
                    objleave.Remarks = txtRemark.Text
                End If

                ' The day count goes into the one column that matches the leave type found when
                ' the item was loaded; "CO-" also goes to CO.
                If (lblLeaveType.Text = "PL") Then
                    objleave.PL = CType(lblDays.Value, Single)
                ElseIf (lblLeaveType.Text = "CL") Then
                    objleave.CL = CType(lblDays.Value, Single)
                ElseIf (lblLeaveType.Text = "SL") Then
                    objleave.SL = CType(lblDays.Value, Single)
                ElseIf (lblLeaveType.Text = "OL") Then
                    objleave.OTH = CType(lblDays.Value, Single)
                ElseIf (lblLeaveType.Text = "LWP") Then
                    objleave.LWP = CType(lblDays.Value, Single)
                ElseIf (lblLeaveType.Text = "CO" Or lblLeaveType.Text = "CO-") Then
                    objleave.CO = CType(lblDays.Value, Single)
                ElseIf (lblLeaveType.Text = "CO+") Then
                    objleave.COPlus = CType(lblDays.Value, Single)
                ElseIf (lblLeaveType.Text = "L1") Then
                    objleave.L1 = CType(lblDays.Value, Double)
                ElseIf (lblLeaveType.Text = "L2") Then
                    objleave.L2 = CType(lblDays.Value, Double)
                ElseIf (lblLeaveType.Text = "L3") Then
                    objleave.L3 = CType(lblDays.Value, Double)
                ElseIf (lblLeaveType.Text = "L4") Then
                    objleave.L4 = CType(lblDays.Value, Double)
                ElseIf (lblLeaveType.Text = "L5") Then
                    objleave.L5 = CType(lblDays.Value, Double)
                End If


                If dpLeaveType.Text = "SL" Then
                    If hdnSLHalfMode.Value = "1" And Left(dpSLMode.Text, 1) = "F" Then
                        objleave.SLMode = SpineBase.ClsCommon.SLMode.Half
                    Else
                        objleave.SLMode = SpineBase.ClsCommon.SLMode.Full
                    End If
                Else
                    objleave.SLMode = SpineBase.ClsCommon.SLMode.Full
                End If


                ' Both ends are checked separately for an existing cancellation covering that
                ' date.
                If Not objleave.ValidateCancelDates(txtFromDate.Text) Then
                    lblErrMsg.Text = "You have already applied leave cancellation for the selected period."
                Else
                    If Not objleave.ValidateCancelDates(txtToDate.Text) Then
                        lblErrMsg.Text = "You have already applied leave cancellation for the selected period."
                    Else
                        If hdnReqType.Value = "LEAVE" Then
                            If dpUDLeaveType.Items.Count > 0 And hdnDisableHalfDayLeave.Value.Trim <> "" Then
                                If hdnDisableHalfDayLeave.Value.Contains(dpUDLeaveType.SelectedValue) Then
                                    ' With the half-day restriction set to "B" for this leave
                                    ' type, any half selection or a fractional day count such as
                                    ' "1.5" blocks the cancellation.
                                    If hdnRestrictforTypeHalfDayLeave.Value = "B" Then
                                        If dpType1.Value = "Half" Or dpType2.Value = "Half" Or lblDays.Value.Contains(".5") Then
                                            lblErrMsg.Text = "Leave Cancellation for half day is not allowed."
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf hdnReqType.Value = "OD" Then
                            If hdnRestrictODforHalfDay.Value = "Y" Then
                                If dpType1.Value = "Half" Or dpType2.Value = "Half" Or lblDays.Value.Contains(".5") Then
                                    lblErrMsg.Text = "OD Cancellation for half day is not allowed."
                                    Exit Sub
                                End If
                            End If
                        End If

                        ' If the leave rules fail and leave no message in the label, a generic
                        ' message is shown; on success the label is cleared.
                        If Not objleave.ValidateLeaveApplication(empCode.Value, txtFromDate.Text, txtToDate.Text, dpLeaveType.Text, Session("EmpGrade"), lblErrMsg.Text, True, 0, objleave.TransNo, "", "N", False) Then
                            If lblErrMsg.Text = "" Then
                                lblErrMsg.Text = "* Fail to validate leave rules." & vbCrLf & " Contact your administrator."
                            End If
                            Exit Sub
                        Else
                            lblErrMsg.Text = ""
                        End If

                        ' An auto-approved cancellation is saved as approved, with the current
                        ' employee as the final approver and a fixed feedback note, and its
                        ' pending-flow flags cleared.
                        If strCheckType = "Y" Then
                            objleave.AppStatus = "A"
                            objleave.IsLeaveCancelAutoApprove = True
                            objleave.FinalApproverEmpCode = GetCurrentEmp()
                            objleave.AdminFeedback = "[Cancellation Auto Approve]"
                            objleave.AppFlag = Nothing
                            objleave.TransType = Nothing
                        Else
                            objleave.IsLeaveCancelAutoApprove = False
                        End If

                        objAtten = New SpineAttendance.DailyAttendance(System.Convert.ToString(Session("Provider")))

                        ' A locked day reports through lblMsg, not lblErrMsg.
                        If objAtten.chkIsDayLock(GetCurrentEmp(), System.Convert.ToDateTime(txtFromDate.Text), System.Convert.ToDateTime(txtToDate.Text)) Then
                            lblMsg.Text = "* Can not apply for " & lblHeader.Text & " as selected date is locked by admin."
                            Exit Sub
                        End If
                        ' Under the "B" restriction, a request starting on the approved from date
                        ' of a leave whose first day was a half day must repeat that half. For
                        ' example, an original Half/First ("H","F") needs dpType1 "Half" and
                        ' dpHalfType1 "First", compared by first letter.
                        If hdnRestrictforTypeHalfDayLeave.Value = "B" Then
                            If lblHalfDAType1.Text.Trim <> "" And System.Convert.ToDateTime(hdnFromDate.Value) = System.Convert.ToDateTime(txtFromDate.Text) Then
                                If lblDAType1.Text <> Left(dpType1.Value, 1) Or lblHalfDAType1.Text.Trim <> Left(dpHalfType1.SelectedValue, 1) Then
                                    lblErrMsg.Text = "* " & lblHeader.Text & " Half Type Should be same as Existing Application Half Type."
                                    Exit Sub
                                End If
                            End If
                        End If


                        ' When the original last day was a half day and the request ends on that
                        ' day but starts earlier, the second-day choices must repeat the original
                        ' second-day half.
                        If lblHalfDAType2.Text.Trim <> "" And System.Convert.ToDateTime(hdnToDate.Value) <> System.Convert.ToDateTime(txtFromDate.Text) And System.Convert.ToDateTime(hdnToDate.Value) = System.Convert.ToDateTime(txtToDate.Text) Then
                            If lblDAType2.Text <> Left(dpType2.Value, 1) Or lblHalfDAType2.Text.Trim <> Left(dpHalfType2.SelectedValue, 1) Then
                                lblErrMsg.Text = "* " & lblHeader.Text & " Half Type Should be same as Existing Application Half Type."
                                Exit Sub
                            End If
                        End If

                        ' A single-day request on the approved to date is saved with no second-day
                        ' values, and its first-day choice must match the original second-day
                        ' half.
                        If lblHalfDAType2.Text.Trim <> "" And System.Convert.ToDateTime(hdnToDate.Value) = System.Convert.ToDateTime(txtFromDate.Text) And System.Convert.ToDateTime(hdnToDate.Value) = System.Convert.ToDateTime(txtToDate.Text) Then
                            objleave.Type2 = ""
                            objleave.HalfType2 = ""
                            If lblDAType2.Text <> Left(dpType1.Value, 1) Or lblHalfDAType2.Text.Trim <> Left(dpHalfType1.SelectedValue, 1) Then
                                lblErrMsg.Text = "* " & lblHeader.Text & " Half Type Should be same as Existing Application Half Type."
                                Exit Sub
                            End If
                        End If

                        ' Every single-day request on the approved to date drops the second-day
                        ' values, whether or not the original last day was a half.
                        If System.Convert.ToDateTime(hdnToDate.Value) = System.Convert.ToDateTime(txtFromDate.Text) And System.Convert.ToDateTime(hdnToDate.Value) = System.Convert.ToDateTime(txtToDate.Text) Then
                            objleave.Type2 = ""
                            objleave.HalfType2 = ""
                        End If

                        ' The last argument tells SaveFill whether the request is auto-approved.
                        ' On success the page redirects back to the list, passing False so the
                        ' response is not aborted. On failure the returned message is shown.
                        If objleave.SaveFill(False, returnMsg, False, IIf(strCheckType = "Y", True, False)) Then
                            Call fillGridData()
                            Me.isActiveDiv.Value = "0"
                            Response.Redirect(Session("AppBaseUrl") & "/Leave/LeaveCancelList.aspx?rp=" + General.EncodeData(hdnLeaveAction.Value), False)
                        Else
                            lblMsg.Text = returnMsg
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False for an empty setting string. Otherwise it walks the alternating key and value
    ''' entries, stops at the first key equal to the selected leave type, and returns True only if
    ''' that key's value is "WO/PH". For example, "PL^WO/PH;SL^X" with PL selected gives True.
    ''' </summary>
    Public Function CheckExcludeWeeklyOff(ByVal hdnExcWeeklyOffPH As String) As Boolean
        CheckExcludeWeeklyOff = False
        Dim value As Boolean = False
        If hdnExcWeeklyOffPH.Length > 0 Then
            Dim i As Integer = 0
            Dim Arr() As String = hdnExcWeeklyOffPH.Split(New String() {";", "^"}, StringSplitOptions.None)
            For i = 0 To Arr.Length - 1 Step 2
                If Arr(i) = dpLeaveType.Text Then
                    If Arr(i + 1) = "WO/PH" Then
                        value = True
                    End If
                    Exit For
                End If
            Next
            Return value
        End If

    End Function

    ''' <summary>
    ''' Reloading the list by redirect drops the edit state, since IsEmptyCall starts over on the
    ''' new request.
    ''' </summary>
    Protected Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        isActiveDiv.Value = "1"

        Response.Redirect(Session("AppBaseUrl") & "/Leave/LeaveCancelList.aspx?rp=" + General.EncodeData(hdnLeaveAction.Value), False)
    End Sub

    ''' <summary>
    ''' The theme has to be assigned during PreInit, because ASP.NET does not allow it to be changed
    ''' later in the page life cycle.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        Me.Page.Theme = General.MobileTheme
    End Sub

    ''' <summary>
    ''' Stores the total row count before ListView1_DataBound reads it to decide whether to hide the
    ''' pager.
    ''' </summary>
    Protected Sub SqlDataSource1_Selected(sender As Object, e As SqlDataSourceStatusEventArgs) Handles SqlDataSource1.Selected
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows)
    End Sub

    ''' <summary>
    ''' Deletes every checked row of the "Recent Applications" list by its hidden application
    ''' number. A failed delete records the message and redirects to the error page without ending
    ''' the response, so the loop goes on to the later rows. With nothing checked, the edit panel
    ''' shows a prompt and the save and clear buttons are hidden. The list is rebound only if
    ''' something was deleted.
    ''' </summary>
    Protected Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim returnMsg As String = ""
        lblErrMsg1.Text = ""

        Try
            If obj Is Nothing Then obj = New HRLeave.EmpLeaveApp
            Dim Chk As CheckBox
            Dim hdnTransNo As HiddenField
            Dim i As Integer

            Dim isChecked As Boolean = False
            Dim isDeleted As Boolean = False
            For i = 0 To ListView1.Items.Count - 1
                Chk = DirectCast(ListView1.Items(i).FindControl("chkItem"), CheckBox)
                hdnTransNo = DirectCast(ListView1.Items(i).FindControl("hdnTransNo"), HiddenField)
                If Chk.Checked Then
                    isChecked = True
                    obj.TransNo = Val(hdnTransNo.Value)
                    If Not obj.DeleteLeaveApp(returnMsg) Then
                        lblErrMsg1.Text = returnMsg
                        GlobalFunctions.gException = New Exception(returnMsg)
                        Response.Redirect("~/ErrorPage.aspx", False)
                    Else
                        isDeleted = True
                    End If
                End If
            Next

            If Not isChecked Then
                pnlEdit.Visible = True
                lblErrMsg1.Text = "Please select a record."
                btnSave.Visible = False
                btnClear.Visible = False
            End If
            If isDeleted Then fillGridData()
        Catch ex As Exception
            GlobalFunctions.gException = ex
            Response.Redirect("~/ErrorPage.aspx")
        End Try
    End Sub

End Class
