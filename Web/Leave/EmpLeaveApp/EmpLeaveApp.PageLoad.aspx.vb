' Handles the first load and every postback of the employee leave, outdoor-duty (OD) and CO+
' application page. On the first request it reads user, attendance and per-grade leave settings
' and copies them into hidden fields and into "TYPE^value;" strings that travel with the page. It
' picks leave or OD/CO+ mode from the LeaveAppType and odtype query values, fills the reason,
' team-member and leave-type lists, and then either loads a stored application named by trno or
' prepares a new one with leave-period balances. The class-level obj, objUserSetup, objLeaveSetup
' and sb carry state between these steps. Every request that has a query string ends with
' EnableDisableControl and SetLeaveType.
Imports System.Data.SqlClient
Imports System.Math
Imports System
Imports SpineCommon
Imports System.Web.UI.WebControls

Partial Class EmpLeaveApp
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Most of the work happens only on the first GET. Later postbacks rely on the values already
    ''' stored in hidden fields, labels and list controls, which ASP.NET posts back or keeps in view
    ''' state. Only the CO adjustment label and the two closing calls run again on postback.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' sb is a class-level builder, so it is replaced on each request. Below it is reused for
        ' two encoded strings, so it must be emptied between them.
        sb = New Text.StringBuilder
        Dim errMsg As String = ""
        Dim retval As Integer = 0
        lblErrMsg.Text = ""
        Dim objEss As SpineHREss.EmpInfo
        Dim selleavet As String = ""
        Dim objessdata As SelmeZo.SelmeZo
        ' CLadjustdays is passed to GetIncrementValue and read back afterwards, so the increment
        ' is expected to come back through this argument. If that branch is skipped it stays at 0.
        Dim CLadjustdays As Double

        ' These client handlers are attached on every request, postbacks included. Each change to
        ' a date, type or half-day selector lets the page script recalculate the day count in
        ' lblDays.
        txtFromDate.Attributes.Add("onchange", "SetLeaveType('lblDays'); ValidateDate('txtFromDate');")
        txtToDate.Attributes.Add("onchange", "SetLeaveType('lblDays'); ValidateDate('txtToDate');")
        dpLeaveType.Attributes.Add("onchange", "SetLeaveType('lblDays');")
        dpUDLeaveType.Attributes.Add("onchange", "SetLeaveType('lblDays'); SetLeaveTypeData();")
        dpHalfType1.Attributes.Add("onchange", "SetLeaveType('lblDays');")
        dpHalfType2.Attributes.Add("onchange", "SetLeaveType('lblDays');")
        ' CSS visibility keeps dpLeaveType in the rendered markup, so the page script can still
        ' read and set it. Visible = False would drop the control from the output entirely.
        dpLeaveType.Style.Add("visibility", "hidden")


        ' With no query-string values the page does none of the setup below, including the closing
        ' EnableDisableControl and SetLeaveType calls.
        If Request.QueryString.Count = 0 Then

        Else
            ' This runs on postbacks as well. On a first load the hidden field is still empty
            ' here, because it is filled further down from a stored application.
            If hdnCOAdjDate.Value <> String.Empty Then
                lblCOAdjDateDisp.Text = "CO Adjustment date : " & hdnCOAdjDate.Value
            End If

            ' Reason controls start hidden. They are shown further down only when the reason list
            ' for the chosen mode actually returns rows.
            If IsPostBack = False Then
                lblLeaveReasonDisp.Visible = False
                pnlLeaveReason.Visible = False


                objessdata = New SelmeZo.SelmeZo
                ' ValidateHRMobile takes the module key from the session, and UAE_version is read
                ' only after that call. The resulting "Y" later decides whether divGCC_Licence is
                ' shown.
                objessdata.ValidateHRMobile(Convert.ToString(Session("ModuleKey")))

                If objessdata.UAE_version = True Then
                    hdnUAEVersion.Value = "Y"
                End If
                obj = New HRLeave.EmpLeaveApp

                ' An ed value of "0" opens the application read-only by disabling Save. Any other
                ' decoded value, including a missing one, enables it.
                If DecodeData(Request("ed")) = "0" Then
                    btnSave.Enabled = False
                Else
                    btnSave.Enabled = True
                End If

                hdnEditMode.Value = DecodeData(Request("ed"))
                ' The user setup object is built from the session's Provider. WebUserSetup must
                ' run before any of the setting properties below are read.
                objUserSetup = New HRUserSetup.PayslipUserSetUp(Session("Provider"))
                objUserSetup.WebUserSetup()


                ' Each leave type gets a flag and a day count copied into hidden fields. These
                ' values are rendered into the page and posted back, so script and later postbacks
                ' can apply them without reloading the setup.
                hdnSlvPl.Value = objUserSetup.IsSlvPL
                hdnSlvPlDays.Value = objUserSetup.SlvPLDays
                hdnSlvCl.Value = objUserSetup.IsSlvCl
                hdnSlvClDays.Value = objUserSetup.SlvClDays
                hdnSlvSl.Value = objUserSetup.IsSlvSL
                hdnSlvSlDays.Value = objUserSetup.SlvSlDays
                hdnSlvOl.Value = objUserSetup.IsSlvOl
                hdnSlvOlDays.Value = objUserSetup.SlvOlDays
                hdnSlvLwp.Value = objUserSetup.IsSlvLwp
                hdnSlvLwpDays.Value = objUserSetup.SlvLwpDays
                hdnSlvCo.Value = objUserSetup.IsSlvCo
                hdnSlvCoDays.Value = objUserSetup.SlvCoDays
                hdnSlvL1.Value = objUserSetup.IsSlvL1
                hdnSlvL1Days.Value = objUserSetup.SlvL1Days
                hdnSlvL2.Value = objUserSetup.IsSlvL2
                hdnSlvL2Days.Value = objUserSetup.SlvL2Days
                hdnSlvL3.Value = objUserSetup.IsSlvL3
                hdnSlvL3Days.Value = objUserSetup.SlvL3Days
                hdnSlvL4.Value = objUserSetup.IsSlvL4
                hdnSlvL4Days.Value = objUserSetup.SlvL4Days
                hdnSlvL5.Value = objUserSetup.IsSlvL5
                hdnSlvL5Days.Value = objUserSetup.SlvL5Days
                hdnSlvRestrictPastDays.Value = objUserSetup.SlvRestrictPastDays
                hdnAppWithOutLvCat.Value = objUserSetup.AppWithoutLeaveCategory()
                hdnCOAdjDaysSetting.Value = objUserSetup.COAdjDays
                hdnSLAttachmentReqDays.Value = Convert.ToString(objUserSetup.SLAttachmentReqDays)
                hdnRestrictODforHalfDay.Value = objUserSetup.RestrictODforHalfDay
                hdnRestrictLWP.Value = objUserSetup.RestrictLWP

                hdnTeamMemberAsFirstLeaveAppr.Value = objUserSetup.TeamMemberAsFirstLeaveAppr
                hdnRestrictedMonthsForLeave.Value = objUserSetup.RestrictedMonthsForLeave

                ' Appending "" turns a Nothing setting into an empty string before conversion, so
                ' the hidden field never receives Nothing. The same pattern recurs throughout this
                ' method.
                hdnHideLeaveBalance.Value = Convert.ToString(objUserSetup.HideLeaveBalance & "")

                PnlLeaveApprSummary.Visible = False
                hdnApproveCountSummary.Value = Convert.ToString(objUserSetup.ShowApprLvCountMob & "")
                ' The approval-count summary appears only when the setting is exactly "Y" and the
                ' page is in leave mode. OD and CO+ requests always keep it hidden.
                If hdnApproveCountSummary.Value = "Y" And DecodeData(Request("LeaveAppType")) = "L" Then
                    PnlLeaveApprSummary.Visible = True
                End If

                hdnInstanceOnAttenPeriod.Value = Convert.ToString(objUserSetup.InstanceCountonAttenPrd & "")

                ' The OD branch covers both plain OD and CO+. It hides Panel1 and the attachment
                ' area, which stay visible only in leave mode.
                If DecodeData(Request("LeaveAppType")) = "O" Then  'for outdoor duty
                    Panel1.Visible = False
                    divAttach.Visible = False
                    hdnLeaveAppType.Value = "O"
                    lblHeader.Text = "Outdoor Duty / CO+ "
                    ' CO+ is a sub-mode of OD selected by odtype. It gets its own note, header,
                    ' back link and reason filter.
                    If DecodeData(Request("odtype")) = "CO+" Then
                        If Convert.ToString(objUserSetup.COPlusNote & "").Trim <> String.Empty Then
                            ' The stored note is HTML-decoded and placed in the srcdoc attribute,
                            ' so lvnote shows it as inline document content. An all-blank note
                            ' hides both the note span and the element.
                            lvnote.Attributes.Add("srcdoc", SpineCommon.GlobalFunctions.HtmlDecode(Convert.ToString(objUserSetup.COPlusNote & "")))
                            spNote.Visible = True
                            lvnote.Visible = True
                        Else
                            spNote.Visible = False
                            lvnote.Visible = False
                        End If
                        hdnCOPlusHalfDay.Value = objUserSetup.COPlusHalfDay
                        ' hdnCOBalanceCount is written only when COAdjDays is 0, so it can only
                        ' ever receive "0" here. Otherwise it keeps its markup value.
                        If objUserSetup.COAdjDays = 0 Then
                            hdnCOBalanceCount.Value = objUserSetup.COAdjDays
                        End If
                        lblHeader.Text = "CO+"
                        ' The back link returns to the request home page with an encoded section
                        ' key. The key is coplus, od or leave depending on the mode.
                        btnBack.NavigateUrl = Session("AppBaseUrl") & "/EmpReqHome.aspx?" & "cl=" & EncodeData("coplus")
                        ' The last argument is a filter fragment appended to the reason lookup.
                        ' Type 'C' is used for CO+, 'O' for OD and 'L' for leave, and each fills
                        ' SqlDataSource2 before the bind below.
                        obj.GetLeaveReasonsList(SqlDataSource2, 1, " and Type='C' ")
                        lblLeaveReasonDisp.Text = "CO+ Category *"
                    Else
                        lblHeader.Text = "Outdoor duty"
                        If Convert.ToString(objUserSetup.ODNote & "").Trim <> String.Empty Then
                            lvnote.Attributes.Add("srcdoc", SpineCommon.GlobalFunctions.HtmlDecode(Convert.ToString(objUserSetup.ODNote & "")))
                            spNote.Visible = True
                            lvnote.Visible = True
                        Else
                            spNote.Visible = False
                            lvnote.Visible = False
                        End If
                        btnBack.NavigateUrl = Session("AppBaseUrl") & "/EmpReqHome.aspx?" & "cl=" & EncodeData("od")
                        obj.GetLeaveReasonsList(SqlDataSource2, 1, " and Type='O' ")
                        lblLeaveReasonDisp.Text = "OD Category *"
                    End If

                    drpLeaveReason.DataTextField = "Remark"
                    drpLeaveReason.DataValueField = "ReasonId"
                    ' The bind must run before the count check, since the count decides whether
                    ' the reason panel is shown at all.
                    drpLeaveReason.DataBind()

                    If drpLeaveReason.Items.Count > 0 Then
                        lblLeaveReasonDisp.Visible = True
                        pnlLeaveReason.Visible = True

                        ' The blank entry goes in after the check, so the placeholder never makes
                        ' an empty list look populated. A bound list of 3 reasons ends with 4
                        ' items, the first one blank.
                        drpLeaveReason.Items.Insert(0, New ListItem("", ""))
                    End If
                    ' hdnCOPlusAppType is set only in the OD/CO+ branch. The leave branch leaves
                    ' it at its markup value.
                    hdnCOPlusAppType.Value = objUserSetup.strCOPlusAppType

                Else
                    Panel1.Visible = True
                    divAttach.Visible = True

                    hdnLeaveAppType.Value = "L"
                    lblHeader.Text = "Leave"
                    btnBack.NavigateUrl = Session("AppBaseUrl") & "/EmpReqHome.aspx?" & "cl=" & EncodeData("leave")

                    If Convert.ToString(objUserSetup.LeaveNote & "").Trim <> String.Empty Then
                        lvnote.Attributes.Add("srcdoc", SpineCommon.GlobalFunctions.HtmlDecode(Convert.ToString(objUserSetup.LeaveNote & "")))
                        spNote.Visible = True
                        lvnote.Visible = True
                    Else
                        spNote.Visible = False
                        lvnote.Visible = False
                    End If

                    ' A value of "1" blocks half-day sick leave on the web. Later on it attaches
                    ' the SL mode change handler and controls whether dpSLMode is shown for a
                    ' stored SL application.
                    hdnSLHalfMode.Value = Convert.ToString(objUserSetup.SLHalfMode & "") 'Is HalfDay Blocked on Web
                    hdnShowLeavedesc.Value = Convert.ToString(objUserSetup.ShowLeaveDesc & "") 'To show leave description
                    If hdnShowLeavedesc.Value = "Y" Then
                        lblLeaveDesc.Visible = True
                    Else
                        lblLeaveDesc.Visible = False
                    End If
                    hdnCOPlusHalfDay.Value = objUserSetup.COPlusHalfDay
                    ' These two values are used at the end of the first load. The first lists
                    ' leave types whose half-day choice is blocked, and the second says which day
                    ' selectors to disable.
                    hdnDisableHalfDayLeave.Value = Convert.ToString(objUserSetup.DisableHalfDayLeave & "")
                    hdnDisableforTypeHalfDayLeave.Value = Convert.ToString(objUserSetup.DisableforTypeHalfDayLeave & "")

                    ' Reasons are filtered by type only when LeaveAppType is exactly "L". Any
                    ' other non-"O" value still takes this branch but binds SqlDataSource2 with no
                    ' reason filter applied here.
                    If DecodeData(Request("LeaveAppType")) = "L" Then
                        obj.GetLeaveReasonsList(SqlDataSource2, 1, " and Type='L' ")
                        lblLeaveReasonDisp.Text = "Leave Category *"
                    End If

                    drpLeaveReason.DataTextField = "Remark"
                    drpLeaveReason.DataValueField = "ReasonId"
                    drpLeaveReason.DataBind()

                    If drpLeaveReason.Items.Count > 0 Then
                        lblLeaveReasonDisp.Visible = True
                        pnlLeaveReason.Visible = True

                        drpLeaveReason.Items.Insert(0, New ListItem("", ""))
                    End If

                    hdnShowVirtualBalforPL.Value = Convert.ToString(objUserSetup.ShowVirtualBalforPL & "")
                    hdnMonthlyIncrVarforVirtualBal.Value = Convert.ToString(objUserSetup.MonthlyIncrVarforVirtualBal & "")

                    ' The virtual PL balance needs the last processed attendance date and an
                    ' increment value. Both are fetched for the current employee only when the
                    ' setting is "Y".
                    If hdnShowVirtualBalforPL.Value = "Y" Then
                        Dim objShift As New SpineAttendance.Shifts(HttpContext.Current.Session("Provider"))
                        objShift.GetLastProcessDateForPrvMntShiftChangeRequest(GetCurrentEmp())
                        ' MonthlyToDate is read after
                        ' GetLastProcessDateForPrvMntShiftChangeRequest, which must run first to
                        ' fill it.
                        hdnLastProcessDate.Value = objShift.MonthlyToDate
                        obj.GetIncrementValue(CLadjustdays, GetCurrentEmp(), hdnMonthlyIncrVarforVirtualBal.Value)
                        hdnIncrementValue.Value = CLadjustdays
                    End If
                End If

                ' Leave settings are loaded by the grade held in the session. The per-type values
                ' below are available only after FillLeaveSetting.
                objLeaveSetup = New HRUserSetup.WebSetUp
                objLeaveSetup.FillLeaveSetting(Session("EmpGrade"))
                ' This builds "PL^v;SL^v;CL^v;OL^v;CO^v;L1^v;…;L5^v;LWP^v", covering 11 types with
                ' no trailing separator. Script can split it on ";" and then "^" to find one
                ' type's value.
                sb.Append("PL" & "^")
                sb.Append(objLeaveSetup.priv_sand)
                sb.Append(";")
                sb.Append("SL" & "^")
                sb.Append(objLeaveSetup.sk_sand)
                sb.Append(";")
                sb.Append("CL" & "^")
                sb.Append(objLeaveSetup.cas_sand)
                sb.Append(";")
                sb.Append("OL" & "^")
                sb.Append(objLeaveSetup.oth_sand)
                sb.Append(";")
                sb.Append("CO" & "^")
                sb.Append(objLeaveSetup.com_sand)
                sb.Append(";")
                sb.Append("L1" & "^")
                sb.Append(objLeaveSetup.L1_sand)

                sb.Append(";")
                sb.Append("L2" & "^")
                sb.Append(objLeaveSetup.L2_sand)

                sb.Append(";")
                sb.Append("L3" & "^")
                sb.Append(objLeaveSetup.L3_sand)

                sb.Append(";")
                sb.Append("L4" & "^")
                sb.Append(objLeaveSetup.L4_sand)

                sb.Append(";")
                sb.Append("L5" & "^")
                sb.Append(objLeaveSetup.L5_sand)

                sb.Append(";")
                sb.Append("LWP" & "^")
                sb.Append(objLeaveSetup.LWP_sand)

                ' AttendanceSetup and getAttendanceSetting are called in this order before
                ' Atten_BetweenWOPHtoAll is read.
                objUserSetup.AttendanceSetup()
                objUserSetup.getAttendanceSetting()
                hdnExcWeeklyOffPHSetUp.Value = objUserSetup.Atten_BetweenWOPHtoAll

                ' The first encoded string is captured here, before sb is cleared and reused for
                ' the negative-balance string.
                hdnExcWeeklyOffPH.Value = sb.ToString


                ' fillLeave_Info_Extn loads the per-grade negative-balance values. The string
                ' built next uses the same "TYPE^value;" layout but stops at L5, so LWP is not
                ' included.
                objLeaveSetup.fillLeave_Info_Extn(Session("EmpGrade"))
                sb.Remove(0, sb.Length)
                sb.Append("PL" & "^")
                sb.Append(objLeaveSetup.PLNegBal)
                sb.Append(";")
                sb.Append("SL" & "^")
                sb.Append(objLeaveSetup.SLNegBal)
                sb.Append(";")
                sb.Append("CL" & "^")
                sb.Append(objLeaveSetup.CLNegBal)
                sb.Append(";")
                sb.Append("OL" & "^")
                sb.Append(objLeaveSetup.OLNegBal)
                sb.Append(";")
                sb.Append("CO" & "^")
                sb.Append(objLeaveSetup.CONegBal)
                sb.Append(";")
                sb.Append("L1" & "^")
                sb.Append(objLeaveSetup.L1NegBal)

                sb.Append(";")
                sb.Append("L2" & "^")
                sb.Append(objLeaveSetup.L2NegBal)

                sb.Append(";")
                sb.Append("L3" & "^")
                sb.Append(objLeaveSetup.L3NegBal)

                sb.Append(";")
                sb.Append("L4" & "^")
                sb.Append(objLeaveSetup.L4NegBal)

                sb.Append(";")
                sb.Append("L5" & "^")
                sb.Append(objLeaveSetup.L5NegBal)
                hdnNegBal.Value = sb.ToString
                ' sb is emptied again so later code that appends to it starts clean.
                sb.Remove(0, sb.Length)

                EmptyFill()
                lblTransID.Text = ""


                ' Team members can act as first approver only for leave applications. OD and CO+
                ' always get "N" even when the setting is "Y".
                If hdnLeaveAppType.Value = "L" And hdnTeamMemberAsFirstLeaveAppr.Value = "Y" Then
                    hdnLeaveType_TeamMemAs1stApr.Value = "Y"
                Else
                    hdnLeaveType_TeamMemAs1stApr.Value = "N"
                End If

                If hdnLeaveType_TeamMemAs1stApr.Value = "Y" Then
                    lblTeamMember.Visible = True
                    drpTeamMember.Visible = True
                    Dim objTeam As New HRLeave.TeamMastTrans(Session("Provider"))

                    drpTeamMember.Items.Clear()

                    ' The list holds the current employee's team. Names are displayed and employee
                    ' codes are posted back as values.
                    drpTeamMember.DataSource = objTeam.getMyTeamMembersList(GetCurrentEmp())
                    drpTeamMember.DataTextField = "emp_name"
                    drpTeamMember.DataValueField = "emp_code"
                    drpTeamMember.DataBind()

                    ' With no team members the feature is turned off for this page, although the
                    ' dropdown stays visible with only the blank entry.
                    If drpTeamMember.Items.Count = 0 Then
                        hdnLeaveType_TeamMemAs1stApr.Value = "N"
                    End If
                    ' The blank first entry is added after the empty check, so it does not count
                    ' as a team member.
                    drpTeamMember.Items.Insert(0, "")
                Else
                    lblTeamMember.Visible = False
                    drpTeamMember.Visible = False
                End If

                ' The SL mode selector triggers a day recount only when half-day SL is blocked.
                ' Either way it starts hidden and is revealed by script when needed.
                If hdnSLHalfMode.Value = "1" Then  'Is HalfDay Blocked on Web
                    dpSLMode.Attributes.Add("onchange", "SetLeaveType('lblDays'); ")
                End If
                dpSLMode.Style.Add("visibility", "hidden")

                ' Employee details are loaded for the current employee. The weekly offs,
                ' resignation date and grade below are read only after CallFill_EmpInfo.
                objEss = New SpineHREss.EmpInfo(Session("Provider"))
                objEss.CallFill_EmpInfo(GetCurrentEmp)

                ' Wrapping the list in commas puts every entry, the first and last included,
                ' between commas. For example, "Sat,Sun" becomes ",Sat,Sun,".
                hdnWeeklyOff.Value = "," & objEss.wklyoff & ","
                hdnPH.Value = obj.PaidHolidayList(Session("empCode"))

                hdnWeeklyOffDays.Value = obj.WklyOffHolidayList(Session("empCode"))

                hdnLastWorkingDate.Value = objEss.ResignDate
                hdnEmpGrade.Value = Convert.ToString(objEss.Grade)
                ' The PreDeny and PostDeny values for each type, OD's CO- (COMinus) and LWP are
                ' copied unchanged into hidden fields. The matching SkipType values go into the
                ' hdnIgnoreWOPH_ fields.
                hdnPLPre.Value = objLeaveSetup.PL_PreDeny
                hdnPLPost.Value = objLeaveSetup.PL_PostDeny
                hdnCLPre.Value = objLeaveSetup.CL_PreDeny
                hdnCLPost.Value = objLeaveSetup.CL_PostDeny
                hdnSLPre.Value = objLeaveSetup.SL_PreDeny
                hdnSLPost.Value = objLeaveSetup.SL_PostDeny
                hdnOLPre.Value = objLeaveSetup.OL_PreDeny
                hdnOLPost.Value = objLeaveSetup.OL_PostDeny

                hdnL1Pre.Value = objLeaveSetup.L1_PreDeny
                hdnL1Post.Value = objLeaveSetup.L1_PostDeny

                hdnL2Pre.Value = objLeaveSetup.L2_PreDeny
                hdnL2Post.Value = objLeaveSetup.L2_PostDeny

                hdnL3Pre.Value = objLeaveSetup.L3_PreDeny
                hdnL3Post.Value = objLeaveSetup.L3_PostDeny

                hdnL4Pre.Value = objLeaveSetup.L4_PreDeny
                hdnL4Post.Value = objLeaveSetup.L4_PostDeny

                hdnL5Pre.Value = objLeaveSetup.L5_PreDeny
                hdnL5Post.Value = objLeaveSetup.L5_PostDeny


                hdnMergeLeave.Value = objLeaveSetup.MergeLeaves
                hdnIgnoreWOPH_PL.Value = Convert.ToString(objLeaveSetup.PL_SkipType & "")
                hdnIgnoreWOPH_CL.Value = Convert.ToString(objLeaveSetup.CL_SkipType & "")
                hdnIgnoreWOPH_SL.Value = Convert.ToString(objLeaveSetup.SL_SkipType & "")
                hdnIgnoreWOPH_OL.Value = Convert.ToString(objLeaveSetup.OL_SkipType & "")

                hdnIgnoreWOPH_L1.Value = Convert.ToString(objLeaveSetup.L1_SkipType & "")
                hdnIgnoreWOPH_L2.Value = Convert.ToString(objLeaveSetup.L2_SkipType & "")

                hdnIgnoreWOPH_L3.Value = Convert.ToString(objLeaveSetup.L3_SkipType & "")
                hdnIgnoreWOPH_L4.Value = Convert.ToString(objLeaveSetup.L4_SkipType & "")
                hdnIgnoreWOPH_L5.Value = Convert.ToString(objLeaveSetup.L5_SkipType & "")

                hdnCOMinusPre.Value = objLeaveSetup.COMinus_PreDeny
                hdnCOMinusPost.Value = objLeaveSetup.COMinus_PostDeny
                hdnIgnoreWOPH_COMinus.Value = Convert.ToString(objLeaveSetup.COMinus_SkipType & "")


                'lwp restrict days setting
                hdnLWPPre.Value = objLeaveSetup.LWP_PreDeny
                hdnLWPPost.Value = objLeaveSetup.LWP_PostDeny
                hdnIgnoreWOPH_LWP.Value = Convert.ToString(objLeaveSetup.LWP_SkipType & "")

                ' Any non-zero setting is reduced to "1". For example, 2 becomes "1" and 0 stays
                ' "0".
                If objLeaveSetup.AllowNegativeBal = 0 Then
                    hdnAllowNegBal.Value = "0"
                Else
                    hdnAllowNegBal.Value = "1"
                End If

                ' When the web leave-type choice is off, leave mode hides both type selectors. OD
                ' mode still gets a single fixed entry, "CO+" or blank.
                If objLeaveSetup.WebLeaveTypeApp = 0 Then
                    If hdnLeaveAppType.Value <> "O" Then  'for outdoor duty
                        dpLeaveType.Visible = False
                        lblLeaveType.Visible = False
                        dpUDLeaveType.Visible = False
                    Else
                        dpLeaveType.Items.Clear()
                        ' OD mode has no real leave type. CO+ uses the "CO+" entry, and plain OD
                        ' uses a blank entry with user types fetched under "OD".
                        If DecodeData(Request("odtype")) = "CO+" Then
                            dpLeaveType.Items.Add("CO+")
                            GetUserLeaveType("CO+")
                        Else
                            dpLeaveType.Items.Add("")
                            dpLeaveType.Text = ""
                            GetUserLeaveType("OD")
                        End If
                    End If

                Else
                    ' Types enabled for the web are added in a fixed order: CL, PL, OL, SL, CO,
                    ' LWP, then L1 to L5. The first enabled type becomes the default selection.
                    If hdnLeaveAppType.Value <> "O" Then
                        dpLeaveType.Visible = True
                        lblLeaveType.Visible = True
                        dpUDLeaveType.Visible = True
                        dpLeaveType.Items.Clear()
                        selleavet = ""
                        If objLeaveSetup.Web_CL = 1 Then
                            dpLeaveType.Items.Add("CL")
                            GetUserLeaveType("CL")
                            selleavet = "CL" & ","
                        End If

                        If objLeaveSetup.Web_PL = 1 Then
                            dpLeaveType.Items.Add("PL")
                            GetUserLeaveType("PL")
                            selleavet = selleavet & "PL" & ","
                        End If

                        If objLeaveSetup.Web_OL = 1 Then
                            dpLeaveType.Items.Add("OL")
                            GetUserLeaveType("OL")
                            selleavet = selleavet & "OL" & ","
                        End If

                        If objLeaveSetup.Web_SL = 1 Then
                            dpLeaveType.Items.Add("SL")
                            GetUserLeaveType("SL")
                            selleavet = selleavet & "SL" & ","
                        End If

                        If objLeaveSetup.Web_CO = 1 Then
                            dpLeaveType.Items.Add("CO")
                            ' The list shows "CO", but the user leave types are fetched under the
                            ' key "CO-".
                            GetUserLeaveType("CO-")
                            selleavet = selleavet & "CO" & ","

                        End If

                        If objLeaveSetup.Web_LWP = 1 Then
                            dpLeaveType.Items.Add("LWP")
                            GetUserLeaveType("LWP")
                            selleavet = selleavet & "LWP" & ","

                        End If


                        If objLeaveSetup.Web_L1 = 1 Then
                            dpLeaveType.Items.Add("L1")
                            GetUserLeaveType("L1")
                            selleavet = selleavet & "L1" & ","

                        End If

                        If objLeaveSetup.Web_L2 = 1 Then
                            dpLeaveType.Items.Add("L2")
                            GetUserLeaveType("L2")
                            selleavet = selleavet & "L2" & ","

                        End If

                        If objLeaveSetup.Web_L3 = 1 Then
                            dpLeaveType.Items.Add("L3")
                            GetUserLeaveType("L3")
                            selleavet = selleavet & "L3" & ","

                        End If


                        If objLeaveSetup.Web_L4 = 1 Then
                            dpLeaveType.Items.Add("L4")
                            GetUserLeaveType("L4")
                            selleavet = selleavet & "L4" & ","

                        End If

                        If objLeaveSetup.Web_L5 = 1 Then
                            dpLeaveType.Items.Add("L5")
                            GetUserLeaveType("L5")
                            selleavet = selleavet & "L5" & ","

                        End If

                        ' If no type is enabled for the web, both lists stay empty and no default
                        ' is selected.
                        If dpLeaveType.Items.Count > 0 Then
                            dpLeaveType.Text = dpLeaveType.Items(0).Text
                        End If

                        If dpUDLeaveType.Items.Count > 0 Then
                            dpUDLeaveType.Text = dpUDLeaveType.Items(0).Text
                        End If

                        ' When editing is allowed, every per-type days box starts disabled.
                        ' Loading a stored application later re-enables only the box for its type.
                        If DecodeData(Request("ed")) <> "0" Then
                            txtPL.Enabled = False
                            txtCL.Enabled = False
                            txtSL.Enabled = False
                            txtOL.Enabled = False
                            txtLWP.Enabled = False
                            txtCO.Enabled = False
                            txtL1.Enabled = False
                            txtL2.Enabled = False
                            txtL3.Enabled = False
                            txtL4.Enabled = False
                            txtL5.Enabled = False

                        End If
                    Else
                        dpLeaveType.Items.Clear()
                        If DecodeData(Request("odtype")) = "CO+" Then
                            dpLeaveType.Items.Add("CO+")
                            GetUserLeaveType("CO+")
                        Else
                            dpLeaveType.Items.Add("")
                            dpLeaveType.Text = ""
                            GetUserLeaveType("OD")
                        End If
                    End If
                End If

                empCode.Value = GetCurrentEmp()
                ' Val turns a missing or non-numeric trno into 0, which means a new application.
                ' For example, "abc" gives 0 and takes the new-application path below.
                HdnTransNo.Value = Val(DecodeData(Request("trno")) & "")
                obj.EmpCode = empCode.Value

                ' SLMode is 2 only when half-day SL is blocked and the SL mode text starts with
                ' "F". Every other case gives 1.
                If hdnSLHalfMode.Value = "1" And Left(dpSLMode.Text, 1) = "F" Then
                    obj.SLMode = 2
                Else
                    obj.SLMode = 1
                End If

                If HdnTransNo.Value <> 0 Then
                    lblTransID.Visible = True
                    obj.TransNo = HdnTransNo.Value
                    lblTransID.Text = HdnTransNo.Value

                    ' On failure the error message is stored in the session for the error page.
                    ' Server.Transfer then ends this page's processing, so nothing after it runs.
                    If obj.CallFill_LeaveApp(errMsg) = True Then
                        ' The save checks the dates against the leave period, which a stored leave application needs too.
                        If hdnLeaveAppType.Value <> "O" Then FillLeavePeriod()
                        ' The dates are formatted from the stored application. The weekday labels
                        ' below parse this text again, so FormatDate's output must be readable as
                        ' a date in the current culture.
                        txtFromDate.Text = GlobalFunctions.FormatDate(obj.LeaveFromDate)
                        txtToDate.Text = GlobalFunctions.FormatDate(obj.LeaveToDate)

                        lblFromDay.Text = WeekdayName(Weekday(txtFromDate.Text))
                        lblToDay.Text = WeekdayName(Weekday(txtToDate.Text))

                        ' Type1 "F" maps to Full and anything else, blank included, to Half. Type2
                        ' treats blank as Full. For the half-type fields, "F" or blank means
                        ' First.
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

                        ' Appending "" turns a Nothing AppDay into "", which Val reads as 0.
                        lblDays.Value = Val(obj.AppDay & "")
                        txtRemark.Text = obj.Remarks
                        txtLastWorkingDate.Text = obj.GCC_LastWrkDate
                        txtResumptionDate.Text = obj.GCC_ResumpDate

                        dpLeaveType.Text = obj.AppType

                        hdnSLHalfMode.Value = Convert.ToString(obj.SLHalfMode & "") 'Is HalfDay Blocked on Web
                        hdnUserType.Value = obj.UserAppType
                        txtMyLeave.Text = "0.00"

                        dpLeaveType.Text = obj.AppType
                        ' txtMyLeave ends up showing the stored day count, overwriting the "0.00"
                        ' placeholder.
                        txtMyLeave.Enabled = True
                        txtMyLeave.Text = lblDays.Value

                        ' The first type with positive days wins, checked in the order PL, CL, SL,
                        ' LWP, OTH (shown as OL), CO, CO+, L1 to L5. For example, PL 0 and CL 1.5
                        ' selects CL. Only the first six also enable and fill their days box.
                        If obj.PL > 0 Then
                            dpLeaveType.Text = "PL"
                            txtPL.Enabled = True
                            txtPL.Text = lblDays.Value

                        ElseIf obj.CL > 0 Then
                            dpLeaveType.Text = "CL"
                            txtCL.Enabled = True
                            txtCL.Text = lblDays.Value

                        ElseIf obj.SL > 0 Then
                            dpLeaveType.Text = "SL"
                            txtSL.Enabled = True
                            txtSL.Text = lblDays.Value

                        ElseIf obj.LWP > 0 Then
                            dpLeaveType.Text = "LWP"
                            txtLWP.Enabled = True
                            txtLWP.Text = lblDays.Value

                        ElseIf obj.OTH > 0 Then
                            dpLeaveType.Text = "OL"
                            txtOL.Enabled = True
                            txtOL.Text = lblDays.Value

                        ElseIf obj.CO > 0 Then
                            dpLeaveType.Text = "CO"
                            txtCO.Enabled = True
                            txtCO.Text = lblDays.Value

                        ElseIf obj.COPlus > 0 Then  'CO+
                            dpLeaveType.Text = "CO+"
                        ElseIf obj.L1 > 0 Then
                            dpLeaveType.Text = "L1"
                        ElseIf obj.L2 > 0 Then
                            dpLeaveType.Text = "L2"
                        ElseIf obj.L3 > 0 Then
                            dpLeaveType.Text = "L3"
                        ElseIf obj.L4 > 0 Then
                            dpLeaveType.Text = "L4"
                        ElseIf obj.L5 > 0 Then
                            dpLeaveType.Text = "L5"
                        End If
                        ' FindByText returns Nothing when the stored user type is not in the list.
                        ' IndexOf then returns -1, which leaves no user type selected.
                        dpUDLeaveType.SelectedIndex = dpUDLeaveType.Items.IndexOf(dpUDLeaveType.Items.FindByText(obj.UserAppType))

                        lblAppDate.Text = GlobalFunctions.FormatDate(obj.AppDate)

                        ' The current balance is shown only for AppType values with a branch here.
                        ' For LWP or CO+ lblCurMyLeave keeps its previous text.
                        If obj.AppType = "PL" Then
                            lblCurMyLeave.Text = Val(obj.BalPL & "")
                        ElseIf obj.AppType = "CL" Then
                            lblCurMyLeave.Text = Val(obj.BalCL & "")
                        ElseIf obj.AppType = "SL" Then
                            lblCurMyLeave.Text = Val(obj.BalSL & "")
                        ElseIf obj.AppType = "CO" Then
                            lblCurMyLeave.Text = Val(obj.BalCO & "")
                        ElseIf obj.AppType = "OL" Then
                            lblCurMyLeave.Text = Val(obj.BalOTH & "")

                        ElseIf obj.AppType = "L1" Then
                            lblCurMyLeave.Text = Val(obj.BalL1 & "")

                        ElseIf obj.AppType = "L2" Then
                            lblCurMyLeave.Text = Val(obj.BalL2 & "")

                        ElseIf obj.AppType = "L3" Then
                            lblCurMyLeave.Text = Val(obj.BalL3 & "")

                        ElseIf obj.AppType = "L4" Then
                            lblCurMyLeave.Text = Val(obj.BalL4 & "")

                        ElseIf obj.AppType = "L5" Then
                            lblCurMyLeave.Text = Val(obj.BalL5 & "")
                        End If

                        lblCurCL.Text = Val(obj.BalCL & "")
                        lblCurPL.Text = Val(obj.BalPL & "")
                        lblCurSL.Text = Val(obj.BalSL & "")
                        lblCurOth.Text = Val(obj.BalOTH & "")
                        lblCurCO.Text = Val(obj.BalCO & "")

                        lblCurL1.Text = Val(obj.BalL1 & "")
                        lblCurL2.Text = Val(obj.BalL2 & "")
                        lblCurL3.Text = Val(obj.BalL3 & "")
                        lblCurL4.Text = Val(obj.BalL4 & "")
                        lblCurL5.Text = Val(obj.BalL5 & "")

                        ' When editing is allowed, the days of the application being edited are
                        ' taken out of the applied total so they are not counted twice. For
                        ' example, AppPL 5 and txtPL 2 give 3. Val reads a blank days box as 0.
                        If DecodeData(Request("ed")) <> "0" Then
                            If obj.AppType = "PL" Then
                                lblAppMyLeave.Text = Val(obj.AppPL & "") - Val(txtMyLeave.Text & "")
                            ElseIf obj.AppType = "CL" Then
                                lblAppMyLeave.Text = Val(obj.AppCL & "") - Val(txtMyLeave.Text & "")
                            ElseIf obj.AppType = "SL" Then
                                lblAppMyLeave.Text = Val(obj.AppSL & "") - Val(txtMyLeave.Text & "")
                            ElseIf obj.AppType = "CO" Then
                                lblAppMyLeave.Text = Val(obj.AppCO & "") - Val(txtMyLeave.Text & "")
                            ElseIf obj.AppType = "OL" Then
                                lblAppMyLeave.Text = Val(obj.AppOTH & "") - Val(txtMyLeave.Text & "")

                            ElseIf obj.AppType = "L1" Then
                                lblAppMyLeave.Text = Val(obj.AppL1 & "") - Val(txtMyLeave.Text & "")

                            ElseIf obj.AppType = "L2" Then
                                lblAppMyLeave.Text = Val(obj.AppL2 & "") - Val(txtMyLeave.Text & "")

                            ElseIf obj.AppType = "L3" Then
                                lblAppMyLeave.Text = Val(obj.AppL3 & "") - Val(txtMyLeave.Text & "")

                            ElseIf obj.AppType = "L4" Then
                                lblAppMyLeave.Text = Val(obj.AppL4 & "") - Val(txtMyLeave.Text & "")

                            ElseIf obj.AppType = "L5" Then
                                lblAppMyLeave.Text = Val(obj.AppL5 & "") - Val(txtMyLeave.Text & "")

                            End If

                            lblAppCL.Text = Val(obj.AppCL & "") - Val(txtCL.Text & "")
                            lblAppPL.Text = Val(obj.AppPL & "") - Val(txtPL.Text & "")
                            lblAppSL.Text = Val(obj.AppSL & "") - Val(txtSL.Text & "")
                            lblAppOth.Text = Val(obj.AppOTH & "") - Val(txtOL.Text & "")
                            lblAppCO.Text = Val(obj.AppCO & "") - Val(txtCO.Text & "")

                            lblAppL1.Text = Val(obj.AppL1 & "") - Val(txtL1.Text & "")
                            lblAppL2.Text = Val(obj.AppL2 & "") - Val(txtL2.Text & "")
                            lblAppL3.Text = Val(obj.AppL3 & "") - Val(txtL3.Text & "")
                            lblAppL4.Text = Val(obj.AppL4 & "") - Val(txtL4.Text & "")
                            lblAppL5.Text = Val(obj.AppL5 & "") - Val(txtL5.Text & "")


                        Else
                            ' In read-only mode the applied totals are shown as stored, since the
                            ' application is not being re-entered.
                            If obj.AppType = "PL" Then
                                lblAppMyLeave.Text = Val(obj.AppPL & "")
                            ElseIf obj.AppType = "CL" Then
                                lblAppMyLeave.Text = Val(obj.AppCL & "")
                            ElseIf obj.AppType = "SL" Then
                                lblAppMyLeave.Text = Val(obj.AppSL & "")
                            ElseIf obj.AppType = "CO" Then
                                lblAppMyLeave.Text = Val(obj.AppCO & "")
                            ElseIf obj.AppType = "OL" Then
                                lblAppMyLeave.Text = Val(obj.AppOTH & "")

                            ElseIf obj.AppType = "L1" Then
                                lblAppMyLeave.Text = Val(obj.AppL1 & "")

                            ElseIf obj.AppType = "L2" Then
                                lblAppMyLeave.Text = Val(obj.AppL2 & "")

                            ElseIf obj.AppType = "L3" Then
                                lblAppMyLeave.Text = Val(obj.AppL3 & "")

                            ElseIf obj.AppType = "L4" Then
                                lblAppMyLeave.Text = Val(obj.AppL4 & "")

                            ElseIf obj.AppType = "L5" Then
                                lblAppMyLeave.Text = Val(obj.AppL5 & "")

                            End If

                            lblAppCL.Text = Val(obj.AppCL & "")
                            lblAppPL.Text = Val(obj.AppPL & "")
                            lblAppSL.Text = Val(obj.AppSL & "")
                            lblAppOth.Text = Val(obj.AppOTH & "")
                            lblAppCO.Text = Val(obj.AppCO & "")

                            lblAppL1.Text = Val(obj.AppL1 & "")
                            lblAppL2.Text = Val(obj.AppL2 & "")
                            lblAppL3.Text = Val(obj.AppL3 & "")
                            lblAppL4.Text = Val(obj.AppL4 & "")
                            lblAppL5.Text = Val(obj.AppL5 & "")

                        End If

                        ' Available equals balance minus applied minus Ench_Adj for the same type.
                        ' For example, BalCL 8, applied 2 and Ench_AdjCL 1 give 5.
                        If obj.AppType = "PL" Then
                            lblAvlbMyLeave.Text = Val(obj.BalPL & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjPL & "")

                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjPL & "")

                        ElseIf obj.AppType = "CL" Then
                            lblAvlbMyLeave.Text = Val(obj.BalCL & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjCL & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjCL & "")

                        ElseIf obj.AppType = "SL" Then
                            lblAvlbMyLeave.Text = Val(obj.BalSL & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjSL & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjSL & "")

                        ElseIf obj.AppType = "CO" Then
                            lblAvlbMyLeave.Text = Val(obj.BalCO & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjCO & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjCO & "")

                        ElseIf obj.AppType = "OL" Then
                            lblAvlbMyLeave.Text = Val(obj.BalOTH & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjOTH & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjOTH & "")

                        ElseIf obj.AppType = "L1" Then
                            lblAvlbMyLeave.Text = Val(obj.BalL1 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL1 & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL1 & "")

                        ElseIf obj.AppType = "L2" Then
                            lblAvlbMyLeave.Text = Val(obj.BalL2 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL2 & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL2 & "")

                        ElseIf obj.AppType = "L3" Then
                            lblAvlbMyLeave.Text = Val(obj.BalL3 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL3 & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL3 & "")

                        ElseIf obj.AppType = "L4" Then
                            lblAvlbMyLeave.Text = Val(obj.BalL4 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL4 & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL4 & "")

                        ElseIf obj.AppType = "L5" Then
                            lblAvlbMyLeave.Text = Val(obj.BalL5 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL5 & "")
                            lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL5 & "")

                        End If

                        lblAvlbCL.Text = Val(obj.BalCL & "") - Val(lblAppCL.Text & "") - Val(obj.Ench_AdjCL & "")
                        lblAvlbPL.Text = Val(obj.BalPL & "") - Val(lblAppPL.Text & "") - Val(obj.Ench_AdjPL & "")
                        lblAvlbSL.Text = Val(obj.BalSL & "") - Val(lblAppSL.Text & "") - Val(obj.Ench_AdjSL & "")
                        lblAvlbOth.Text = Val(obj.BalOTH & "") - Val(lblAppOth.Text & "") - Val(obj.Ench_AdjOTH & "")

                        lblAvlbCO.Text = Val(obj.BalCO & "") - Val(lblAppCO.Text & "") - Val(obj.Ench_AdjCO & "")

                        lblAvlbL1.Text = Val(obj.BalL1 & "") - Val(lblAppL1.Text & "") - Val(obj.Ench_AdjL1 & "")
                        lblAvlbL2.Text = Val(obj.BalL2 & "") - Val(lblAppL2.Text & "") - Val(obj.Ench_AdjL2 & "")
                        lblAvlbL3.Text = Val(obj.BalL3 & "") - Val(lblAppL3.Text & "") - Val(obj.Ench_AdjL3 & "")
                        lblAvlbL4.Text = Val(obj.BalL4 & "") - Val(lblAppL4.Text & "") - Val(obj.Ench_AdjL4 & "")
                        lblAvlbL5.Text = Val(obj.BalL5 & "") - Val(lblAppL5.Text & "") - Val(obj.Ench_AdjL5 & "")

                        ' The startup script uses a client variable parntId as the control-id
                        ' prefix, so that variable must already exist when the script runs.
                        If hdnSLHalfMode.Value = "1" And dpLeaveType.Text = "SL" Then   'Is HalfDay Blocked on Web
                            Me.Page.ClientScript.RegisterStartupScript(Me.GetType(), "SLHalfModeSetup", "document.getElementById(parntId + 'dpSLMode').style.visibility = 'visible';", True)
                        End If

                        ' The stored reason is selected only when one exists. It must be one of
                        ' the bound ReasonId values, because assigning a value that is not in the
                        ' list to SelectedValue throws.
                        If obj.LeaveReasonId IsNot Nothing Then
                            drpLeaveReason.SelectedValue = obj.LeaveReasonId
                        End If

                        ' The CO adjustment date is kept in two hidden fields. The label gets the
                        ' adjustment type followed by "day" for Full, or otherwise the half type
                        ' followed by "half".
                        If obj.COAdjDate IsNot Nothing Then
                            hdnCOAdjDate.Value = GlobalFunctions.FormatDate(Convert.ToDateTime(obj.COAdjDate))
                            hdnSelectedCoAdjDate.Value = hdnCOAdjDate.Value
                            If obj.CoAdjustfortype1 = "Full" Then
                                hdnCOAdjustmenttype1.Value = obj.CoAdjustfortype1
                                hdnCOAdjustmentHalfType1.Value = obj.CoAdjustForhalftype1
                                lblCOAdjDateDisp.Text &= " " & obj.CoAdjustfortype1 & " day"
                            Else
                                lblCOAdjDateDisp.Text &= " " & obj.CoAdjustForhalftype1 & " half"
                                hdnCOAdjustmenttype1.Value = obj.CoAdjustfortype1
                                hdnCOAdjustmentHalfType1.Value = obj.CoAdjustForhalftype1
                            End If
                        End If

                    Else
                        Session("ErrorMsg") = errMsg
                        Server.Transfer("~/ErrorPage.aspx")
                    End If
                Else
                    ' A new application has no transaction number to show. Only leave mode gets
                    ' the period picker and period-based balances, which are returned into obj.
                    lblTransID.Visible = False
                    lblCalYear.Text = ""
                    ddlCalYear.Visible = False
                    If hdnLeaveAppType.Value <> "O" Then 'for outdoor duty
                        lblCalYear.Text = "Apply Leave for Period"
                        ddlCalYear.Visible = True
                        divCalYear.Style.Add("display", "block")
                        FillLeavePeriod()
                        obj = SetLeaveBalOnLvPeriod(obj)
                    End If

                    ' hdnDoJoin is filled before CalculateVirtualLeaveBal runs, and only for new
                    ' leave-mode applications with virtual PL balance turned on.
                    If hdnShowVirtualBalforPL.Value = "Y" And hdnLeaveAppType.Value = "L" Then

                        hdnDoJoin.Value = objEss.DoJoin
                        CalculateVirtualLeaveBal()
                    End If
                End If

                ' This runs for both new and stored applications and replaces obj with the
                ' returned object.
                obj = SetLeaveBal_LvPeriod(obj)

                ' The check is a substring test on the setting string. For example, with "PL,CL"
                ' and CL selected, it matches. A non-empty DropDownList always has a selected
                ' item, so SelectedItem is not Nothing here.
                If dpLeaveType.Items.Count > 0 And hdnDisableHalfDayLeave.Value.Trim <> String.Empty Then

                    If hdnDisableHalfDayLeave.Value.Contains(dpLeaveType.SelectedItem.Text) Then

                        ' "B" disables both day-type selectors. "F" or "S" disables only the
                        ' second, and any other value enables both.
                        If hdnDisableforTypeHalfDayLeave.Value = "B" Then
                            dpType1.Disabled = True
                            dpType2.Disabled = True
                        ElseIf hdnDisableforTypeHalfDayLeave.Value = "F" Or hdnDisableforTypeHalfDayLeave.Value = "S" Then
                            dpType1.Disabled = False
                            dpType2.Disabled = True
                        Else
                            dpType1.Disabled = False
                            dpType2.Disabled = False
                        End If
                    End If
                End If

                ' The GCC licence section is shown only when the UAE version flag was set earlier
                ' on this first load.
                If Convert.ToString(hdnUAEVersion.Value & "") = "Y" Then
                    divGCC_Licence.Visible = True
                Else
                    divGCC_Licence.Visible = False
                End If
            End If

            ' These two calls run on every request with a query string, first loads and postbacks
            ' alike. They come after all the setup above on a first load.
            EnableDisableControl()
            SetLeaveType()
        End If

    End Sub


End Class
