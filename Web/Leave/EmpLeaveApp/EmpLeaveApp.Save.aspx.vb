' Handles the Save click on an application page that serves leave ("L") and outdoor-duty/CO+ ("O")
' requests, as chosen by hdnLeaveAppType. A long chain of checks runs first, from form-level rules
' through database-backed validations on an HRLeave.EmpLeaveApp object; each failure writes
' lblErrMsg and leaves the handler with nothing saved. Settings come from hidden fields filled
' elsewhere on the page. When every check passes, the same EmpLeaveApp object is filled from the
' controls and saved with SaveFill. After that, the uploaded attachment is renamed to the stored
' document name and the browser is redirected to the request home page.
Imports System.Data.SqlClient
Imports System.IO
Imports SpineCommon.GlobalFunctions

Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Checks run roughly from cheapest to costliest, and the order matters: later steps read
    ''' values such as strCtrlData1, the ignore flags and the half-day codes that earlier steps
    ''' compute.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' A category is demanded only when the reason list has more than one entry and nothing is
        ' selected. VB's And evaluates both operands, so SelectedValue is read even when the count
        ' test fails.
        If drpLeaveReason.Items.Count > 1 And drpLeaveReason.SelectedValue.Trim = String.Empty Then
            Dim stMsg As String
            ' When hdnAppWithOutLvCat is "Y", an empty category is accepted. Otherwise the message
            ' names CO+, OD or Leave, depending on the application type and the decoded odtype
            ' query value.
            If hdnAppWithOutLvCat.Value <> "Y" Then
                If hdnLeaveAppType.Value = "O" Then
                    If General.DecodeData(Request("odtype")) = "CO+" Then
                        stMsg = "CO+"
                    Else
                        stMsg = "OD"
                    End If
                ElseIf hdnLeaveAppType.Value = "L" Then
                    stMsg = "Leave"
                End If
                lblErrMsg.Text = "* Please select a " & stMsg & " Category."
                Exit Sub
            End If
        End If

        ' Val returns 0 for an empty or non-numeric hidden value, so a blank CO adjustment setting
        ' turns off every CO-adjustment rule here and at the later COAdjDate assignment.
        If Val(hdnCOAdjDaysSetting.Value) <> 0 And dpLeaveType.Items.Count > 0 Then
            If dpLeaveType.SelectedItem.Text = "CO" Then
                ' The adjustment date must parse as a date; "N.A" and empty are rejected
                ' explicitly. This guarantees that the Convert.ToDateTime further down will
                ' succeed for CO.
                If hdnCOAdjDate.Value = "N.A" Or hdnCOAdjDate.Value = String.Empty Or Not IsDate(hdnCOAdjDate.Value) Then
                    lblErrMsg.Text = "* CO Adjustment date can not blank"
                    Exit Sub
                End If
            End If
        End If
        If Val(hdnCOAdjDaysSetting.Value) <> 0 Then
            If dpLeaveType.Items.Count > 0 Then
                ' CO and CO+ must start and end on the same date. The message uses the text of the
                ' user-facing type list, dpUDLeaveType.
                If (dpLeaveType.SelectedItem.Text = "CO" Or dpLeaveType.SelectedItem.Text = "CO+") And txtFromDate.Text <> txtToDate.Text Then
                    lblErrMsg.Text = dpUDLeaveType.SelectedItem.Text & " can be applied for one/half day only."
                    Exit Sub
                End If

                ' hdnCOPlusHalfDay controls whether a half day of CO+ is allowed. At 0, only
                ' lblDays = 1 passes; otherwise 1 or 0.5 pass, so 1.5 is still refused.
                If Convert.ToInt32(Val(hdnCOPlusHalfDay.Value & "")) = 0 Then
                    If dpLeaveType.SelectedItem.Text = "CO+" And Val(lblDays.Value) <> 1 Then
                        lblErrMsg.Text = dpUDLeaveType.SelectedItem.Text & " can be applied for one day only."
                        Exit Sub
                    End If
                Else
                    If dpLeaveType.SelectedItem.Text = "CO+" And Val(lblDays.Value) <> 1 And Val(lblDays.Value) <> 0.5 Then
                        lblErrMsg.Text = dpUDLeaveType.SelectedItem.Text & " can be applied for one/Half day only."
                        Exit Sub
                    End If
                End If
            End If
        End If
        Dim bIgnoreWO As Boolean
        Dim bIgnorePH As Boolean

        'Code is written for comparing from and to dates with forperiodfrom and forperiodto
        If hdnLeaveAppType.Value = "L" Then

            ' For leave applications, the from and to dates are turned into year-plus-month
            ' strings and compared as integers with the hidden period bounds.
            Dim arrFromDate As String()
            Dim arrToDate As String()
            Dim strFrmMonthYear As String
            Dim strToMonthYear As String
            Dim dtfmDate As Date
            Dim dtToDate As Date


            Dim arrSep(0) As String
            arrSep(0) = "-"
            ' The date text is split on "-", and the second token is passed to
            ' General.ReturnMonthID. This assumes the text has at least two dash-separated parts;
            ' otherwise arrFromDate(1) throws.
            arrFromDate = txtFromDate.Text.Split(arrSep, StringSplitOptions.RemoveEmptyEntries)
            dtfmDate = Convert.ToDateTime(txtFromDate.Text)
            strFrmMonthYear = Convert.ToString(dtfmDate.Year) + General.ReturnMonthID(arrFromDate(1))

            arrToDate = txtToDate.Text.Split(arrSep, StringSplitOptions.RemoveEmptyEntries)
            dtToDate = Convert.ToDateTime(txtToDate.Text)
            strToMonthYear = Convert.ToString(dtToDate.Year) + General.ReturnMonthID(arrToDate(1))

            ' When the virtual PL balance is shown and PL is selected, only the start month is
            ' checked against the period start. Otherwise both ends must fall inside
            ' hdnForPeriodFromDate..hdnForPeriodToDate.
            If hdnShowVirtualBalforPL.Value = "Y" And dpLeaveType.SelectedValue = "PL" Then
                If Convert.ToInt32(hdnForPeriodFromDate.Value) > Convert.ToInt32(strFrmMonthYear) Then
                    lblErrMsg.Text = "* Please apply leave within selected period "
                    Exit Sub
                End If
            Else
                If Convert.ToInt32(hdnForPeriodFromDate.Value) > Convert.ToInt32(strFrmMonthYear) Or Convert.ToInt32(hdnForPeriodToDate.Value) < Convert.ToInt32(strToMonthYear) Then
                    lblErrMsg.Text = "* Please apply leave within selected period "
                    Exit Sub
                End If
            End If

            If hdnLeaveAppType.Value = "L" And dpLeaveType.Items.Count = 0 Then
                lblErrMsg.Text = "* Please Select Leave Type "
                Exit Sub
            End If
        End If

        '-------------------------------------------------------------------------
        Dim stData As String = ""
        Dim strCtrlData1 As String = ""
        Dim arr As String() = {","}
        Dim decCount As Double = 0.0
        ' The day-name labels are refreshed from the two dates before EnableDisableControl runs.
        ' CDate throws if either text is not a date.
        lblFromDay.Text = WeekdayName(Weekday(CDate(txtFromDate.Text), FirstDayOfWeek.Sunday))
        lblToDay.Text = WeekdayName(Weekday(CDate(txtToDate.Text), FirstDayOfWeek.Sunday))
        strCtrlData1 = ""

        ' EnableDisableControl must run before the Enabled checks below, because strCtrlData1
        ' reflects the enabled state it leaves. The result is "startday", "lastday", "bothday"
        ' (the both test runs last and overrides), or empty when neither half selector is enabled.
        EnableDisableControl()
        If dpHalfType1.Enabled = True Then
            strCtrlData1 = "startday"
        End If
        If dpHalfType2.Enabled = True Then
            strCtrlData1 = "lastday"
        End If
        If dpHalfType1.Enabled = True And dpHalfType2.Enabled = True Then
            strCtrlData1 = "bothday"
        End If

        ' Both ignore flags default to False. Only the hidden setting that matches the selected
        ' type is parsed by GetIgnoreWO_PH, and CO reads the COMinus setting. A type with no
        ' branch, or a blank setting, leaves both flags False for ValidateLeaveOnSave.
        bIgnoreWO = False
        bIgnorePH = False
        If dpLeaveType.SelectedValue = "PL" Then
            If hdnIgnoreWOPH_PL.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_PL.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "CL" Then
            If hdnIgnoreWOPH_CL.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_CL.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "SL" Then
            If hdnIgnoreWOPH_SL.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_SL.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "OL" Then
            If hdnIgnoreWOPH_OL.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_OL.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "L1" Then
            If hdnIgnoreWOPH_L1.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_L1.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "L2" Then
            If hdnIgnoreWOPH_L2.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_L2.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "L3" Then
            If hdnIgnoreWOPH_L3.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_L3.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "L4" Then
            If hdnIgnoreWOPH_L4.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_L4.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "L5" Then
            If hdnIgnoreWOPH_L5.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_L5.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "CO" Then
            If hdnIgnoreWOPH_COMinus.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_COMinus.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        ElseIf dpLeaveType.SelectedValue = "LWP" Then
            If hdnIgnoreWOPH_LWP.Value.Trim <> String.Empty Then
                GetIgnoreWO_PH(hdnIgnoreWOPH_LWP.Value.Trim, bIgnoreWO, bIgnorePH)
            End If
        End If

        ' Half-day OD is refused when the page header is "outdoor duty" and the restriction is
        ' "Y". A half day is detected by either end type being "Half" or the day count text
        ' containing ".5"; for example, "1.5" is rejected.
        If hdnLeaveAppType.Value = "O" And lblHeader.Text.ToLower = "outdoor duty" _
                And hdnRestrictODforHalfDay.Value = "Y" Then
            If dpType1.Value = "Half" Or dpType2.Value = "Half" Or lblDays.Value.Contains(".5") Then
                lblErrMsg.Text = "OD for half day is not allowed"
                Exit Sub
            End If
        End If

        Dim stTyp1 As String
        Dim stHalfType1 As String
        Dim stTyp2 As String
        Dim stHalfType2 As String

        ' The type codes are the first character of each selected value; for example, "Half" gives
        ' "H". Half-type codes are kept only when their selector is enabled, and the second type
        ' only when dpType2 is not disabled.
        stTyp1 = Left(dpType1.Items(dpType1.SelectedIndex).Value, 1)
        If dpHalfType1.Enabled = True Then
            stHalfType1 = Left(dpHalfType1.Text, 1)
        Else
            stHalfType1 = String.Empty
        End If

        If dpType2.Disabled = False Then
            stTyp2 = Left(dpType2.Items(dpType2.SelectedIndex).Value, 1)
        Else
            stTyp2 = String.Empty
        End If
        If dpHalfType2.Enabled = True Then
            stHalfType2 = Left(dpHalfType2.Text, 1)
        Else
            stHalfType2 = String.Empty
        End If

        ' The admin month lock is skipped for the outdoor-duty header. CheckRestrictedMonth
        ' returns True when the range touches a locked month and fills stErrMonth for the message.
        If hdnRestrictedMonthsForLeave.Value.Trim <> String.Empty And (lblHeader.Text.ToLower <> "outdoor duty") Then
            Dim stErrMonth As String
            stErrMonth = String.Empty
            If CheckRestrictedMonth(txtFromDate.Text, txtToDate.Text, hdnRestrictedMonthsForLeave.Value, stErrMonth) = True Then
                lblErrMsg.Text = "Can not apply " & lblHeader.Text & " as it is locked by admin for " & stErrMonth & " month(s)."
                Exit Sub
            End If
        End If

        ' This one object is used both for validation calls and, later, as the record passed to
        ' SaveFill, so properties set on it carry through to the save.
        Dim objempLeave As New HRLeave.EmpLeaveApp

        ' A multi-day leave must end inside the period that contains its start date. ReturnPeriod
        ' fills iPeriod and iCurrYr as yyyyMM numbers, which the next two lines slice into year
        ' and month.
        If hdnLeaveAppType.Value = "L" Then
            If txtFromDate.Text <> txtToDate.Text Then
                Dim dtFromDate As Date
                Dim intFromYr As Integer
                Dim iPeriod As Integer
                Dim iCurrYr As Integer
                Dim dtPeriodDate As Date
                Dim dtPeriod As Date
                Dim dtPeriodToDate As Date
                dtFromDate = Convert.ToDateTime(txtFromDate.Text)
                intFromYr = dtFromDate.Year
                objempLeave.ReturnPeriod(objempLeave.GetCalNo(hdnEmpGrade.Value), intFromYr, CDate(txtFromDate.Text), iPeriod, iCurrYr)

                ' For example, iPeriod 202404 gives 1 April 2024, and iCurrYr 202503 gives the
                ' last date of March 2025 (GetLastDateOfMonth takes month first, then year). A
                ' to-date outside that window is refused as cross-year.
                dtPeriodDate = New DateTime(iPeriod.ToString.Substring(0, 4), iPeriod.ToString.Substring(4, 2), 1, 0, 0, 0)
                dtPeriodToDate = GetLastDateOfMonth(Convert.ToInt32(iCurrYr.ToString.Substring(4, 2)), Convert.ToInt32(iCurrYr.ToString.Substring(0, 4)))

                If CDate(txtToDate.Text) < dtPeriodDate Or CDate(txtToDate.Text) > dtPeriodToDate Then
                    lblErrMsg.Text = "* Cross year leave Application is restricted."
                    Exit Sub
                End If
            End If
        End If

        ' The main rule check receives the per-type pre/post settings, the week-off and holiday
        ' data, the half-day codes and strCtrlData1 computed above. When it returns anything but
        ' True, the handler ends without touching the message here.
        If objempLeave.ValidateLeaveOnSave(CInt(empCode.Value), txtFromDate.Text, txtToDate.Text, dpLeaveType.Text, _
                                    hdnExcWeeklyOffPH.Value, hdnWeeklyOff.Value, hdnPH.Value, _
                                    hdnLeaveAppType.Value, hdnCOPlusAppType.Value, _
                                    hdnPLPre.Value, hdnPLPost.Value, hdnCLPre.Value, hdnCLPost.Value, hdnSLPre.Value, hdnSLPost.Value, _
                                    hdnOLPre.Value, hdnOLPost.Value, hdnL1Pre.Value, hdnL1Post.Value, hdnL2Pre.Value, hdnL2Post.Value, _
                                    hdnL3Pre.Value, hdnL3Post.Value, hdnL4Pre.Value, hdnL4Post.Value, hdnL5Pre.Value, hdnL5Post.Value, lblErrMsg.Text, strCtrlData1, bIgnoreWO, bIgnorePH, stTyp1, stHalfType1, stTyp2, stHalfType2, CInt(Val(HdnTransNo.Value)), hdnCOMinusPre.Value, hdnCOMinusPost.Value, hdnLWPPre.Value, hdnLWPPost.Value) = True Then
            Dim strCatMsg As String
            Dim stTeamLeave As String
            Dim arrMsg As String()

            ' The substitute-restricted types are collected as a comma-joined list, such as
            ' "PL,CL,". Only the membership test below uses it.
            stTeamLeave = ""
            If hdnSlvPl.Value = "Y" Then
                stTeamLeave = stTeamLeave & "PL,"
            End If
            If hdnSlvCl.Value = "Y" Then
                stTeamLeave = stTeamLeave & "CL,"
            End If
            If hdnSlvSl.Value = "Y" Then
                stTeamLeave = stTeamLeave & "SL,"
            End If
            If hdnSlvOl.Value = "Y" Then
                stTeamLeave = stTeamLeave & "OL,"
            End If
            If hdnSlvLwp.Value = "Y" Then
                stTeamLeave = stTeamLeave & "LWP,"
            End If
            If hdnSlvCo.Value = "Y" Then
                stTeamLeave = stTeamLeave & "CO,"
            End If
            If hdnSlvL1.Value = "Y" Then
                stTeamLeave = stTeamLeave & "L1,"
            End If
            If hdnSlvL2.Value = "Y" Then
                stTeamLeave = stTeamLeave & "L2,"
            End If
            If hdnSlvL3.Value = "Y" Then
                stTeamLeave = stTeamLeave & "L3,"
            End If
            If hdnSlvL4.Value = "Y" Then
                stTeamLeave = stTeamLeave & "L4,"
            End If
            If hdnSlvL5.Value = "Y" Then
                stTeamLeave = stTeamLeave & "L5"
            End If

            ' Past-dated leave is blocked only when the date is before today, past-day restriction
            ' is "Y", the user type appears in the list, it is a leave application, and validation
            ' on leave type is 1.
            If Convert.ToDateTime(txtFromDate.Text) < Date.Now.Date And hdnSlvRestrictPastDays.Value = "Y" And stTeamLeave.Contains(dpUDLeaveType.Text) And hdnLeaveAppType.Value = "L" Then

                If Convert.ToInt32(Val(hdnValidateonLvType.Value & "")) = 1 Then
                    lblErrMsg.Text = "* For Substitute Approval selected Leave Type is restricted for past days."
                    Exit Sub
                End If
            End If
            ' The workflow rules are built from the session provider. If the Leave workflow fails
            ' validation, the message is set and nothing below runs, because all later work sits
            ' in the Else branch.
            Dim objwF As New SpineWorkFlow.WorkFlowRules(Convert.ToString(Session("Provider")))
            If objwF.ValidateWorkflowRule(SpineWorkFlow.WorkFlowRules.Modules.Leave) = False Then
                lblErrMsg.Text = "Workflow is not properly defined, Contact your administrator."
            Else
                '---------------------------------
                If hdnLeaveAppType.Value <> "O" Then
                    ' For non-OD applications, the attendance types are loaded and filtered for
                    ' the selected user type. CO is looked up as "CO-". Single quotes in
                    ' hdnUserType are doubled so the filter expression parses.
                    objAtten = New SpineAttendance.DailyAttendance(Session("Provider"))
                    dv.Table = objAtten.FillAttenType(False).Tables(0)

                    strCatMsg = dpUDLeaveType.SelectedValue
                    If dv.Count > 0 Then
                        If strCatMsg = "CO" Then
                            strCatMsg = "CO-"
                        End If
                        dv.RowFilter = "SpineType = '" & strCatMsg & "' AND UserAttenType = '" & hdnUserType.Value.Replace("'", "''") & "'"
                        dv.RowStateFilter = DataViewRowState.CurrentRows

                        ' An empty attendance table skips this check. A non-empty table with no
                        ' matching SpineType/UserAttenType row rejects the application.
                        If dv.Count = 0 Then
                            lblErrMsg.Text = " Invalid leave application."
                            Exit Sub
                        End If
                    End If
                End If
                ' From here the object is filled as a new record. TransNo comes from the hidden
                ' field, and AppDay is the day count exactly as the page holds it.
                objempLeave.TransNo = CInt(HdnTransNo.Value)
                objempLeave.EmpCode = CInt(empCode.Value)
                objempLeave.LeaveFromDate = CDate(Me.txtFromDate.Text)
                objempLeave.LeaveToDate = CDate(Me.txtToDate.Text)
                objempLeave.AppDay = lblDays.Value
                objempLeave.Type1 = Left(dpType1.Items(dpType1.SelectedIndex).Value, 1)
                objempLeave.HalfType1 = Left(dpHalfType1.Text, 1)

                ' HalfType1 was just assigned unconditionally; this block overwrites it so it is
                ' blank whenever the first half selector is disabled, matching stHalfType1 used in
                ' validation.
                If dpHalfType1.Enabled = True Then
                    objempLeave.HalfType1 = Left(dpHalfType1.Text, 1)
                Else
                    objempLeave.HalfType1 = ""
                End If

                If dpType2.Disabled = False Then
                    objempLeave.Type2 = Left(dpType2.Items(dpType2.SelectedIndex).Value, 1)
                Else
                    objempLeave.Type2 = ""
                End If
                If dpHalfType2.Enabled = True Then
                    objempLeave.HalfType2 = Left(dpHalfType2.Text, 1)
                Else
                    objempLeave.HalfType2 = ""
                End If
                ' The new record is marked with AppFlag and AppStatus "I", TransType "N" and
                ' editable "Y". LeaveType is "O" for OD/CO+ and "---" otherwise.
                objempLeave.AppFlag = "I"

                objempLeave.IsEditable = "Y"

                objempLeave.LeaveType = IIf(hdnLeaveAppType.Value = "O", "O", "---")

                objempLeave.TransType = "N"
                objempLeave.AppDate = FormatDate(Date.Today.Date, DateFormat.DateSecond)
                objempLeave.AppStatus = "I"

                ' A non-blank reason is checked by General.IsSpecialCharsAllow. It is then cut to
                ' its first 255 characters, so a 300-character reason is stored as 255.
                If txtRemark.Text.Trim <> "" Then
                    If General.IsSpecialCharsAllow(txtRemark.Text.Trim) = False Then
                        lblErrMsg.Text = "Reason should not contain special characters (><%/)."
                        Exit Sub
                    End If
                End If

                If txtRemark.Text.Length > 255 Then
                    objempLeave.Remarks = txtRemark.Text.Substring(0, 255)
                Else
                    objempLeave.Remarks = txtRemark.Text
                End If

                ' Appending "" to a value turns Nothing into an empty string before comparison.
                ' The last-working and resumption dates are parsed only when non-blank, and only
                ' in the UAE variant.
                If Convert.ToString(hdnUAEVersion.Value & "") = "Y" Then
                    objempLeave.IsCallfromMobile = True
                    If Convert.ToString(txtLastWorkingDate.Text.Trim & "") <> "" Then
                        objempLeave.GCC_LastWrkDate = Convert.ToDateTime(txtLastWorkingDate.Text.Trim)
                    End If
                    If Convert.ToString(txtResumptionDate.Text.Trim & "") <> "" Then
                        objempLeave.GCC_ResumpDate = Convert.ToDateTime(txtResumptionDate.Text.Trim)
                    End If
                End If

                ' All per-type day counts except PL are zeroed, then only the selected type's
                ' field receives txtMyLeave. For example, CL with "1.5" sets CL to 1.5, and L1 to
                ' L5 are stored as Single.
                objempLeave.SL = 0
                objempLeave.CL = 0
                objempLeave.OTH = 0
                objempLeave.LWP = 0
                objempLeave.CO = 0

                objempLeave.L1 = 0.0
                objempLeave.L2 = 0.0
                objempLeave.L3 = 0.0
                objempLeave.L4 = 0.0
                objempLeave.L5 = 0.0

                '************************
                If dpLeaveType.Text = "PL" Then
                    objempLeave.PL = Val(txtMyLeave.Text & "")
                ElseIf dpLeaveType.Text = "CL" Then
                    objempLeave.CL = Val(txtMyLeave.Text & "")
                ElseIf dpLeaveType.Text = "SL" Then
                    objempLeave.SL = Val(txtMyLeave.Text & "")
                ElseIf dpLeaveType.Text = "CO" Then
                    objempLeave.CO = Val(txtMyLeave.Text & "")
                ElseIf dpLeaveType.Text = "OL" Then
                    objempLeave.OTH = Val(txtMyLeave.Text & "")
                ElseIf dpLeaveType.Text = "L1" Then
                    objempLeave.L1 = CSng(Val(txtMyLeave.Text & ""))
                ElseIf dpLeaveType.Text = "L2" Then
                    objempLeave.L2 = CSng(Val(txtMyLeave.Text & ""))
                ElseIf dpLeaveType.Text = "L3" Then
                    objempLeave.L3 = CSng(Val(txtMyLeave.Text & ""))
                ElseIf dpLeaveType.Text = "L4" Then
                    objempLeave.L4 = CSng(Val(txtMyLeave.Text & ""))
                ElseIf dpLeaveType.Text = "L5" Then
                    objempLeave.L5 = CSng(Val(txtMyLeave.Text & ""))
                ElseIf dpLeaveType.Text = "LWP" Then
                    objempLeave.LWP = Val(txtMyLeave.Text & "")
                End If

                '************************
                If hdnLeaveAppType.Value = "O" And dpLeaveType.Text = "CO+" Then
                    objempLeave.COPlus = Val(lblDays.Value & "")
                End If

                objempLeave.AppType = dpLeaveType.Text
                objempLeave.SLHalfMode = hdnSLHalfMode.Value
                objempLeave.UserAppType = hdnUserType.Value

                ' SLMode is 2 only for SL when half mode is "1" and the SL mode text starts with
                ' "F"; every other case gives 1.
                If dpLeaveType.Text = "SL" Then
                    If hdnSLHalfMode.Value = "1" And Left(dpSLMode.Text, 1) = "F" Then
                        objempLeave.SLMode = 2
                    Else
                        objempLeave.SLMode = 1
                    End If
                Else
                    objempLeave.SLMode = 1
                End If

                ' An empty attendance-period flag is sent as "N". bForPL mirrors the virtual-PL
                ' condition used in the period check above.
                Dim strFlag As String = ""
                If Convert.ToString(hdnInstanceOnAttenPeriod.Value & "") = "" Then
                    strFlag = "N"
                Else
                    strFlag = hdnInstanceOnAttenPeriod.Value
                End If
                Dim bForPL As Boolean = False
                If hdnShowVirtualBalforPL.Value = "Y" And dpLeaveType.Text = "PL" Then
                    bForPL = True
                End If
                ' The call receives the error label text and may fill it. If it returns False and
                ' leaves the label empty, a generic failure message is shown instead.
                If objempLeave.ValidateLeaveApplication(CInt(empCode.Value), txtFromDate.Text, txtToDate.Text, dpLeaveType.Text, Session("EmpGrade"), lblErrMsg.Text, False, objempLeave.AppDay, objempLeave.TransNo, lblAppDate.Text, strFlag, bForPL) = True Then
                    lblErrMsg.Text = ""
                Else
                    If lblErrMsg.Text = "" Then
                        lblErrMsg.Text = "* Fail to validate leave rules." & vbCrLf & " Contact your administrator."
                    End If
                    Exit Sub
                End If
                'Check method can not placed earlier as update Leave reason not required none L lvType & we need to use that for Further Processing

                objempLeave.LeaveReasonId = Nothing
                ' A reason id is attached only for leave applications with a selected reason. Val
                ' turns a non-numeric value into 0.
                If hdnLeaveAppType.Value = "L" And drpLeaveReason.SelectedValue <> String.Empty Then
                    objempLeave.LeaveReasonId = Convert.ToInt32(Val(drpLeaveReason.SelectedValue))
                End If

                'CO Adjust Date
                objempLeave.COAdjDate = Nothing
                ' This mirrors the earlier CO-adjustment check, so when it applies, hdnCOAdjDate
                ' has already been proven to be a date and the conversion will not throw.
                If Val(hdnCOAdjDaysSetting.Value) <> 0 And dpLeaveType.Items.Count > 0 Then
                    If dpLeaveType.SelectedItem.Text = "CO" And Not hdnCOAdjDate.Value = "N.A" And Not hdnCOAdjDate.Value = String.Empty Then
                        objempLeave.COAdjDate = Convert.ToDateTime(hdnCOAdjDate.Value)
                    End If
                End If
                'Alternate Employee
                If hdnLeaveType_TeamMemAs1stApr.Value = "Y" And hdnIsSubstituteReq.Value = "Y" Then
                    objempLeave.TeamMemberAsFirstApprover = True
                    objempLeave.AltEmp_code = Convert.ToInt32(drpTeamMember.SelectedValue)
                    objempLeave.AltStatus = 1
                Else
                    objempLeave.TeamMemberAsFirstApprover = False
                    objempLeave.AltEmp_code = Nothing
                    objempLeave.AltStatus = Nothing
                End If

                ' These three checks run whenever the team-member setting is "Y", even without a
                ' required substitute. A True result from any of them blocks the save: the
                ' substitute already on leave, the substitute committed elsewhere, or the
                ' applicant committed elsewhere.
                If hdnLeaveType_TeamMemAs1stApr.Value = "Y" Then 'check member availiblity even if Leave Type 1st Approver as Team member is set
                    If objempLeave.CheckTeamMemberAvalForLeaveApproval(drpTeamMember.SelectedValue, Convert.ToDateTime(txtFromDate.Text), Convert.ToDateTime(txtToDate.Text)) Then
                        lblErrMsg.Text = "Selected Substitute Attendee has already applied for leave during this period."
                        Exit Sub
                    End If
                    If objempLeave.CheckTeamMemberCommitmentAsLeaveAppr(drpTeamMember.SelectedValue, Convert.ToDateTime(txtFromDate.Text), Convert.ToDateTime(txtToDate.Text)) Then
                        lblErrMsg.Text = "Selected Substitute Attendee is already Commited to other member during this period."
                        Exit Sub
                    End If
                    If objempLeave.CheckTeamMemberCommitmentAsLeaveAppr(empCode.Value, Convert.ToDateTime(txtFromDate.Text), Convert.ToDateTime(txtToDate.Text)) Then
                        lblErrMsg.Text = "Can not apply leave for this period due to prior commitment to other team member leave."
                        Exit Sub
                    End If
                End If


                objAtten = New SpineAttendance.DailyAttendance(Session("Provider"))
                ' A locked day range stops the save with a message. Every remaining step,
                ' including the save, sits inside the Else branch.
                If objAtten.chkIsDayLock(objempLeave.EmpCode, objempLeave.LeaveFromDate, objempLeave.LeaveToDate) Then
                    lblErrMsg.Text = "Can not apply for " & lblHeader.Text & " as selected date is locked by admin."
                Else

                    If hdnLeaveAppType.Value = "L" Then
                        If objempLeave.ValidteleaveAppForTeamMember(Convert.ToInt32(empCode.Value), txtFromDate.Text, txtToDate.Text) = False Then
                            lblErrMsg.Text = "* Can not apply leave as Other member(s) have already applied leave for selected period."
                            Exit Sub
                        End If
                    End If

                    If hdnLeaveAppType.Value = "L" Then
                        ' For leave applications, UploadFile returning False ends the handler
                        ' before any attachment rule is applied.
                        If UploadFile() = False Then
                            Exit Sub
                        End If

                        ' For example, with a setting of 3, an SL request of 3 days with no
                        ' uploaded file is refused, while 2.5 days passes. A setting of 0 disables
                        ' the rule.
                        If Val(hdnSLAttachmentReqDays.Value) <> 0 Then
                            If dpLeaveType.Items.Count > 0 Then
                                If dpLeaveType.SelectedItem.Text = "SL" And Val(lblDays.Value) >= Val(hdnSLAttachmentReqDays.Value) _
                                                    And Convert.ToString(Me.hdnUploadedFile.Value & "").Trim = String.Empty Then
                                    lblErrMsg.Text = "* Attachment is compulsory for Sick Leave," & _
                                                                          "<br/>if Total Days is greater or equals to " & hdnSLAttachmentReqDays.Value
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' AppDocs starts as the uploaded file name. After SaveFill it is used as
                        ' the target name for renaming that file.
                        objempLeave.AppDocs = Convert.ToString(hdnUploadedFile.Value & "").Trim
                    End If
                    '----------Check Halfday Settings-----------
                    If dpType1.Value = "Half" And txtFromDate.Text <> "" Then
                        Dim ShiftName As String = ""
                        If objempLeave.RestrictHalfDayShiftsLeave(txtFromDate.Text, Convert.ToInt32(empCode.Value), ShiftName) Then
                            lblErrMsg.Text = "Half Day Leave is not allowed, Since Half Day Leave is Restricted in Shift " & ShiftName
                            Exit Sub
                        End If
                    End If
                    If dpType2.Value = "Half" And txtToDate.Text <> "" Then
                        Dim ShiftName As String = ""
                        If objempLeave.RestrictHalfDayShiftsLeave(txtToDate.Text, Convert.ToInt32(empCode.Value), ShiftName) Then
                            lblErrMsg.Text = "Half Day Leave is not allowed, Since Half Day Leave is Restricted in Shift, " & ShiftName
                            Exit Sub
                        End If
                    End If
                    '-----------check co balance is zero or not-----------
                    If Convert.ToString(hdnCOBalanceCount.Value & "") = "0" Then
                        objempLeave.IsSendEmailforCO = True
                    End If
                    '''''''''''''''''''''''''
                    If dpUDLeaveType.SelectedValue = "PL" Then
                        objempLeave.AvalBalforEmail = lblAvlbPL.Text
                        objempLeave.LeaveAppliedforEmail = txtPL.Text
                        objempLeave.ClosingBalforEmail = lblClosePL.Text
                    ElseIf dpUDLeaveType.SelectedValue = "SL" Then
                        objempLeave.AvalBalforEmail = lblAvlbSL.Text
                        objempLeave.LeaveAppliedforEmail = txtSL.Text
                        objempLeave.ClosingBalforEmail = lblCloseSL.Text
                    ElseIf dpUDLeaveType.SelectedValue = "CL" Then
                        objempLeave.AvalBalforEmail = lblAvlbCL.Text
                        objempLeave.LeaveAppliedforEmail = txtCL.Text
                        objempLeave.ClosingBalforEmail = lblCloseCL.Text
                    ElseIf dpUDLeaveType.SelectedValue = "OL" Then
                        objempLeave.AvalBalforEmail = lblAvlbOth.Text
                        objempLeave.LeaveAppliedforEmail = txtOL.Text
                        objempLeave.ClosingBalforEmail = lblCloseOth.Text
                    ElseIf dpUDLeaveType.SelectedValue = "CO" Then
                        objempLeave.AvalBalforEmail = lblAvlbCO.Text
                        objempLeave.LeaveAppliedforEmail = txtCO.Text
                        objempLeave.ClosingBalforEmail = lblCloseCO.Text
                    ElseIf dpUDLeaveType.SelectedValue = "L1" Then
                        objempLeave.AvalBalforEmail = lblAvlbL1.Text
                        objempLeave.LeaveAppliedforEmail = txtL1.Text
                        objempLeave.ClosingBalforEmail = lblCloseL1.Text
                    ElseIf dpUDLeaveType.SelectedValue = "L2" Then
                        objempLeave.AvalBalforEmail = lblAvlbL2.Text
                        objempLeave.LeaveAppliedforEmail = txtL2.Text
                        objempLeave.ClosingBalforEmail = lblCloseL2.Text
                    ElseIf dpUDLeaveType.SelectedValue = "L3" Then
                        objempLeave.AvalBalforEmail = lblAvlbL3.Text
                        objempLeave.LeaveAppliedforEmail = txtL3.Text
                        objempLeave.ClosingBalforEmail = lblCloseL3.Text
                    ElseIf dpUDLeaveType.SelectedValue = "L4" Then
                        objempLeave.AvalBalforEmail = lblAvlbL4.Text
                        objempLeave.LeaveAppliedforEmail = txtL4.Text
                        objempLeave.ClosingBalforEmail = lblCloseL4.Text
                    ElseIf dpUDLeaveType.SelectedValue = "L5" Then
                        objempLeave.AvalBalforEmail = lblAvlbL5.Text
                        objempLeave.LeaveAppliedforEmail = txtL5.Text
                        objempLeave.ClosingBalforEmail = lblCloseL5.Text
                    End If
                    objempLeave.LeaveAppTypefoEmail = hdnLeaveAppType.Value
                    ' On failure, stData carries the message shown to the user. On success, the
                    ' uploaded file, if it still exists, is moved to the name now held in AppDocs.
                    If objempLeave.SaveFill(True, stData, False, False) = False Then
                        lblErrMsg.Text = stData
                    Else
                        If objempLeave.AppDocs <> String.Empty Then
                            If General.CheckFileExists(General.GetUserDataPath(Leave_DocPath, hdnUploadedFile.Value)) = True Then
                                File.Move(General.GetUserDataPath(Leave_DocPath, hdnUploadedFile.Value), General.GetUserDataPath(Leave_DocPath, objempLeave.AppDocs))
                            End If
                        End If
                        ' Redirect passes False so the response is not ended by aborting the
                        ' thread. The home page tab key is encoded: "coplus" when the header is
                        ' CO+, "od" for other OD requests, "leave" otherwise.
                        If hdnLeaveAppType.Value = "O" Then
                            If lblHeader.Text = "CO+" Then
                                Response.Redirect("~/EmpReqHome.aspx?cl=" & General.EncodeData("coplus"), False)
                            Else
                                Response.Redirect("~/EmpReqHome.aspx?cl=" & General.EncodeData("od"), False)
                            End If
                        Else
                            Response.Redirect("~/EmpReqHome.aspx?cl=" & General.EncodeData("leave"), False)

                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
