' The partial page class fills the balance labels for the chosen leave type, resets the
' application form to its defaults, and sends the clear button back to the request home page.
' fillLeaveBalance builds an HRLeave.EmpLeaveApp object and gives it the leave type and sick-leave
' half mode. It then asks that object for balances over the period stored in the hidden fields and
' derives the available and closing figures from the labels it has just filled. It reads lblDays
' for the requested day count, which EmptyFill sets to 1, or to 2 for SL when half mode is on.
Imports System.Data.SqlClient
Imports SpineCommon

Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The balance period comes from hdnForPeriodFromDate and hdnForPeriodToDate, not from the date
    ''' arguments, and empCode is passed through to LeaveBalance.
    ''' </summary>
    Private Sub fillLeaveBalance(ByVal edMode As Byte, ByVal txtFromDate As String, ByVal txtToDate As String, ByVal empCode As Integer)
        Dim oEmpLeaveApp As HRLeave.EmpLeaveApp

        ' If the leave type matches none of the branches below, the current, applied and available
        ' labels stay empty, so the closing figure becomes 0 minus the requested days (for example
        ' -1).
        lblCurMyLeave.Text = "" : lblAppMyLeave.Text = "" : txtMyLeave.Text = "" : lblAvlbMyLeave.Text = ""
        oEmpLeaveApp = New HRLeave.EmpLeaveApp

        oEmpLeaveApp.AppType = dpLeaveType.Text
        oEmpLeaveApp.SLHalfMode = hdnSLHalfMode.Value

        ' The requested days shown, and later subtracted, are whatever lblDays holds at this
        ' point.
        txtMyLeave.Text = lblDays.Value

        ' SLMode becomes 2 only when half mode is on and the SL mode text starts with "F" (as
        ' "Full" does); in every other case it is 1, including whenever half mode is off.
        If hdnSLHalfMode.Value = "1" And Left(dpSLMode.Text, 1) = "F" Then
            oEmpLeaveApp.SLMode = 2
        Else
            oEmpLeaveApp.SLMode = 1
        End If

        ' LeaveBalance runs only when both period dates are present; otherwise the figures below
        ' are read from the freshly created object without any lookup.
        If hdnForPeriodFromDate.Value <> "" And hdnForPeriodToDate.Value <> "" Then
            oEmpLeaveApp.LeaveBalance(Format(hdnForPeriodFromDate.Value), Format(hdnForPeriodToDate.Value), empCode, 0)
        End If

        ' Appending "" turns a Nothing property into an empty string, so Val yields 0 instead of
        ' failing; "OL" reads the OTH properties and the other codes read properties named after
        ' themselves.
        If oEmpLeaveApp.AppType = "PL" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalPL & "").ToString
        ElseIf oEmpLeaveApp.AppType = "CL" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalCL & "").ToString
        ElseIf oEmpLeaveApp.AppType = "SL" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalSL & "").ToString
        ElseIf oEmpLeaveApp.AppType = "CO" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalCO & "").ToString
        ElseIf oEmpLeaveApp.AppType = "OL" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalOTH & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L1" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalL1 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L2" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalL2 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L3" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalL3 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L4" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalL4 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L5" Then
            lblCurMyLeave.Text = Val(oEmpLeaveApp.BalL5 & "").ToString
        End If

        ' Applied days use the same code-to-property mapping as the balance block above.
        If oEmpLeaveApp.AppType = "PL" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppPL & ""))
        ElseIf oEmpLeaveApp.AppType = "CL" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppCL & ""))
        ElseIf oEmpLeaveApp.AppType = "SL" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppSL & ""))
        ElseIf oEmpLeaveApp.AppType = "CO" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppCO & ""))
        ElseIf oEmpLeaveApp.AppType = "OL" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppOTH & ""))
        ElseIf oEmpLeaveApp.AppType = "L1" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppL1 & ""))
        ElseIf oEmpLeaveApp.AppType = "L2" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppL2 & ""))
        ElseIf oEmpLeaveApp.AppType = "L3" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppL3 & ""))
        ElseIf oEmpLeaveApp.AppType = "L4" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppL4 & ""))
        ElseIf oEmpLeaveApp.AppType = "L5" Then
            lblAppMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.AppL5 & ""))
        End If

        ' Available equals balance minus applied minus encashed/adjusted; for example, BalPL 12,
        ' AppPL 2 and Ench_AdjPL 1 give 9. The value re-reads lblAppMyLeave.Text, so this block
        ' has to run after the applied block.
        If oEmpLeaveApp.AppType = "PL" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalPL & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjPL & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjPL & "").ToString
        ElseIf oEmpLeaveApp.AppType = "CL" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalCL & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjCL & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjCL & "").ToString
        ElseIf oEmpLeaveApp.AppType = "SL" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalSL & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjSL & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjSL & "").ToString
        ElseIf oEmpLeaveApp.AppType = "CO" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalCO & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjCO & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjCO & "").ToString
        ElseIf oEmpLeaveApp.AppType = "OL" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalOTH & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjOTH & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjOTH & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L1" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalL1 & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjL1 & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjL1 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L2" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalL2 & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjL2 & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjL2 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L3" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalL3 & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjL3 & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjL3 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L4" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalL4 & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjL4 & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjL4 & "").ToString
        ElseIf oEmpLeaveApp.AppType = "L5" Then
            lblAvlbMyLeave.Text = Convert.ToString(Val(oEmpLeaveApp.BalL5 & "") - Val(lblAppMyLeave.Text & "") - Val(oEmpLeaveApp.Ench_AdjL5 & ""))
            lblEnch_AdjMyLeave.Text = Val(oEmpLeaveApp.Ench_AdjL5 & "").ToString
        End If

        ' Closing equals available minus requested; with 9 available and txtMyLeave 1 it shows 8.
        lblCloseMyLeave.Text = Convert.ToString(Val(lblAvlbMyLeave.Text) - Val(txtMyLeave.Text))
    End Sub

    ''' <summary>
    ''' Sets the form controls back to their default choices and today's dates.
    ''' </summary>
    Private Sub EmptyFill()
        dpType1.Items.Clear() : dpType1.Items.Add("Full") : dpType1.Items.Add("Half")

        dpHalfType1.Items.Clear() : dpHalfType1.Items.Add("First") : dpHalfType1.Items.Add("Second")
        ' The first half-day selector starts on "First" and disabled.
        dpHalfType1.Text = "First" : dpHalfType1.Enabled = False

        dpType2.Items.Clear() : dpType2.Items.Add("Full") : dpType2.Items.Add("Half")

        ' The second half-day selector offers only "First".
        dpHalfType2.Items.Clear() : dpHalfType2.Items.Add("First")
        dpHalfType2.Text = "First"

        lblDays.Value = "1"

        ' When half mode is on, the SL mode list is rebuilt to default to "Full", and for SL the
        ' day count becomes 2, which fillLeaveBalance copies into txtMyLeave.
        If hdnSLHalfMode.Value = "1" Then
            dpSLMode.Items.Clear() : dpSLMode.Items.Add("Full") : dpSLMode.Items.Add("Half")
            dpSLMode.Text = "Full"

            If dpLeaveType.Text = "SL" Then
                lblDays.Value = "2"
            End If

        End If

        txtFromDate.Text = GlobalFunctions.FormatDate(Date.Today.Date, 6)
        txtToDate.Text = GlobalFunctions.FormatDate(Date.Today.Date, 6)
        lblAppDate.Text = GlobalFunctions.FormatDate(Date.Today.Date, 6)
        ' Weekday converts the formatted date text back into a Date, so format 6 has to produce
        ' text that this conversion accepts.
        lblFromDay.Text = WeekdayName(Weekday(txtFromDate.Text), , FirstDayOfWeek.System)
        lblToDay.Text = WeekdayName(Weekday(txtToDate.Text), , FirstDayOfWeek.System)

        txtRemark.Text = ""
        txtLastWorkingDate.Text = ""
        txtResumptionDate.Text = ""
    End Sub

    ''' <summary>
    ''' An "O" application type goes to "coplus" when the header is "CO+" and to "od" otherwise; any
    ''' other type goes to "leave". Passing False to Redirect leaves the response open, so page
    ''' processing carries on after the call.
    ''' </summary>
    Protected Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        If hdnLeaveAppType.Value = "O" Then
            If lblHeader.Text = "CO+" Then
                Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("coplus"), False)
            Else
                Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("od"), False)
            End If
        Else
            Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("leave"), False)
        End If
    End Sub
End Class
