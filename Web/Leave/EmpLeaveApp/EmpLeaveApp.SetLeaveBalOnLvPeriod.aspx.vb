' Loads and displays an employee's leave balances for a chosen period on the leave application
' page. SetLeaveBalOnLvPeriod reads the leave type, sick-leave half-day settings, employee code
' and period dates from page controls. It has a new HRLeave.EmpLeaveApp load balances through
' LeaveBalance, then writes current, applied, Ench_Adj and available figures into labels. Two sets
' of labels are filled: one for the selected type and one row per leave type. The returned object
' holds the balances shown, so callers should keep the return value rather than the argument.
Imports System.Drawing
Imports System.Web.UI
Imports SpineHR

Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page


#Region "Sub Routines"

#Region "Approved and Pending Leave details"
    ''' <summary>
    ''' When hdnLeaveAppType holds "O", the argument is returned untouched and no label changes.
    ''' Otherwise the argument is discarded and a fresh object is built, filled and returned, so
    ''' anything the caller set on it beforehand is lost.
    ''' </summary>
    Private Function SetLeaveBalOnLvPeriod(ByVal obj As HRLeave.EmpLeaveApp) As HRLeave.EmpLeaveApp

        If hdnLeaveAppType.Value <> "O" Then
            obj = New HRLeave.EmpLeaveApp
            obj.AppType = dpLeaveType.Text
            obj.SLHalfMode = hdnSLHalfMode.Value
            ' SLMode is 2 only when half-day mode is "1" and the selected mode text starts with
            ' "F". For example, "1" with "Full..." gives 2, while half mode "0" gives 1 whatever
            ' the dropdown shows. And does not short-circuit, so Left is evaluated in every case.
            If hdnSLHalfMode.Value = "1" And Left(dpSLMode.Text, 1) = "F" Then
                obj.SLMode = 2
            Else
                obj.SLMode = 1
            End If

            ' LeaveBalance runs only when both period dates are present. With either blank, the
            ' labels below show whatever the new object holds without it. empCode must hold an
            ' integer string or Convert.ToInt32 throws.
            If hdnForPeriodFromDate.Value <> "" And hdnForPeriodToDate.Value <> "" Then
                obj.LeaveBalance(Format(hdnForPeriodFromDate.Value, ""), Format(hdnForPeriodToDate.Value, ""), Convert.ToInt32(empCode.Value), Convert.ToInt32(General.GetCurrentEmp()))
            End If


            ' Fills the MyLeave labels for the selected type only. A type outside this chain
            ' leaves them with their previous text, while the per-type labels below are still
            ' refreshed.
            If obj.AppType = "PL" Then

                ' Appending "" before Val turns a missing value into an empty string, which Val
                ' reads as 0. Val keeps only a leading number, so "7.5" stays 7.5.
                lblCurMyLeave.Text = Val(obj.BalPL & "").ToString
                lblAppMyLeave.Text = Val(obj.AppPL & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjPL & "").ToString
                ' Available is balance minus applied minus Ench_Adj; for example, 10 − 3 − 2 gives
                ' "5". It goes negative when applied and Ench_Adj together exceed the balance.
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalPL & "")) - (Val(obj.AppPL & "")) - (Val(obj.Ench_AdjPL & "")))

            ElseIf obj.AppType = "CL" Then
                lblCurMyLeave.Text = Val(obj.BalCL & "").ToString
                lblAppMyLeave.Text = Val(obj.AppCL & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjCL & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalCL & "")) - (Val(obj.AppCL & "")) - (Val(obj.Ench_AdjCL & "")))
            ElseIf obj.AppType = "SL" Then
                lblCurMyLeave.Text = Val(obj.BalSL & "").ToString
                lblAppMyLeave.Text = Val(obj.AppSL & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjSL & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalSL & "")) - (Val(obj.AppSL & "")) - (Val(obj.Ench_AdjSL & "")))
            ElseIf obj.AppType = "CO" Then
                lblCurMyLeave.Text = Val(obj.BalCO & "").ToString
                lblAppMyLeave.Text = Val(obj.AppCO & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjCO & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalCO & "")) - (Val(obj.AppCO & "")) - (Val(obj.Ench_AdjCO & "")))
            ElseIf obj.AppType = "OL" Then
                ' The OL type is read from the OTH fields, not from fields named OL.
                lblCurMyLeave.Text = Val(obj.BalOTH & "").ToString
                lblAppMyLeave.Text = Val(obj.AppOTH & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjOTH & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalOTH & "")) - (Val(obj.AppOTH & "")) - (Val(obj.Ench_AdjOTH & "")))
            ElseIf obj.AppType = "L1" Then
                lblCurMyLeave.Text = Val(obj.BalL1 & "").ToString
                lblAppMyLeave.Text = Val(obj.AppL1 & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL1 & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalL1 & "")) - (Val(obj.AppL1 & "")) - (Val(obj.Ench_AdjL1 & "")))
            ElseIf obj.AppType = "L2" Then
                lblCurMyLeave.Text = Val(obj.BalL2 & "").ToString
                lblAppMyLeave.Text = Val(obj.AppL2 & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL2 & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalL2 & "")) - (Val(obj.AppL2 & "")) - (Val(obj.Ench_AdjL2 & "")))
            ElseIf obj.AppType = "L3" Then
                lblCurMyLeave.Text = Val(obj.BalL3 & "").ToString
                lblAppMyLeave.Text = Val(obj.AppL3 & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL3 & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalL3 & "")) - (Val(obj.AppL3 & "")) - (Val(obj.Ench_AdjL3 & "")))
            ElseIf obj.AppType = "L4" Then
                lblCurMyLeave.Text = Val(obj.BalL4 & "").ToString
                lblAppMyLeave.Text = Val(obj.AppL4 & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL4 & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalL4 & "")) - (Val(obj.AppL4 & "")) - (Val(obj.Ench_AdjL4 & "")))
            ElseIf obj.AppType = "L5" Then
                lblCurMyLeave.Text = Val(obj.BalL5 & "").ToString
                lblAppMyLeave.Text = Val(obj.AppL5 & "").ToString
                lblEnch_AdjMyLeave.Text = Val(obj.Ench_AdjL5 & "").ToString
                lblAvlbMyLeave.Text = Convert.ToString((Val(obj.BalL5 & "")) - (Val(obj.AppL5 & "")) - (Val(obj.Ench_AdjL5 & "")))
            End If

            'CL
            lblCurCL.Text = Val(obj.BalCL & "").ToString
            ' From here every type's labels are written unconditionally, so the selected type's
            ' figures appear both in the MyLeave labels and in its own row.
            lblAppCL.Text = Val(obj.AppCL & "").ToString
            lblEnch_AdjCL.Text = Val(obj.Ench_AdjCL & "").ToString
            lblAvlbCL.Text = Convert.ToString((Val(obj.BalCL & "")) - (Val(obj.AppCL & "")) - (Val(obj.Ench_AdjCL & "")))
            'PL
            lblCurPL.Text = Val(obj.BalPL & "").ToString
            lblAppPL.Text = Val(obj.AppPL & "").ToString
            lblEnch_AdjPL.Text = Val(obj.Ench_AdjPL & "").ToString
            lblAvlbPL.Text = Convert.ToString((Val(obj.BalPL & "")) - (Val(obj.AppPL & "")) - (Val(obj.Ench_AdjPL & "")))
            'SL
            lblCurSL.Text = Val(obj.BalSL & "").ToString
            lblAppSL.Text = Val(obj.AppSL & "").ToString
            lblEnch_AdjSL.Text = Val(obj.Ench_AdjSL & "").ToString
            lblAvlbSL.Text = Convert.ToString((Val(obj.BalSL & "")) - (Val(obj.AppSL & "")) - (Val(obj.Ench_AdjSL & "")))
            'OTH
            lblCurOth.Text = Val(obj.BalOTH & "").ToString
            ' The Oth row draws on the same OTH fields as the OL branch above.
            lblAppOth.Text = Val(obj.AppOTH & "").ToString
            lblEnch_AdjOth.Text = Val(obj.Ench_AdjOTH & "").ToString
            lblAvlbOth.Text = Convert.ToString((Val(obj.BalOTH & "")) - (Val(obj.AppOTH & "")) - (Val(obj.Ench_AdjOTH & "")))
            'CO
            lblCurCO.Text = Val(obj.BalCO & "").ToString
            lblAppCO.Text = Val(obj.AppCO & "").ToString
            lblEnch_AdjCO.Text = Val(obj.Ench_AdjCO & "").ToString
            lblAvlbCO.Text = Convert.ToString((Val(obj.BalCO & "")) - (Val(obj.AppCO & "")) - (Val(obj.Ench_AdjCO & "")))
            'L1
            lblCurL1.Text = Val(obj.BalL1 & "").ToString
            lblAppL1.Text = Val(obj.AppL1 & "").ToString
            lblEnch_AdjL1.Text = Val(obj.Ench_AdjL1 & "").ToString
            lblAvlbL1.Text = Convert.ToString((Val(obj.BalL1 & "")) - (Val(obj.AppL1 & "")) - (Val(obj.Ench_AdjL1 & "")))
            'L2
            lblCurL2.Text = Val(obj.BalL2 & "").ToString
            lblAppL2.Text = Val(obj.AppL2 & "").ToString
            lblEnch_AdjL2.Text = Val(obj.Ench_AdjL2 & "").ToString
            lblAvlbL2.Text = Convert.ToString((Val(obj.BalL2 & "")) - (Val(obj.AppL2 & "")) - (Val(obj.Ench_AdjL2 & "")))
            'L3
            lblCurL3.Text = Val(obj.BalL3 & "").ToString
            lblAppL3.Text = Val(obj.AppL3 & "").ToString
            lblEnch_AdjL3.Text = Val(obj.Ench_AdjL3 & "").ToString
            lblAvlbL3.Text = Convert.ToString((Val(obj.BalL3 & "")) - (Val(obj.AppL3 & "")) - (Val(obj.Ench_AdjL3 & "")))
            'L4
            lblCurL4.Text = Val(obj.BalL4 & "").ToString
            lblAppL4.Text = Val(obj.AppL4 & "").ToString
            lblEnch_AdjL4.Text = Val(obj.Ench_AdjL4 & "").ToString
            lblAvlbL4.Text = Convert.ToString((Val(obj.BalL4 & "")) - (Val(obj.AppL4 & "")) - (Val(obj.Ench_AdjL4 & "")))
            'L5
            lblCurL5.Text = Val(obj.BalL5 & "").ToString
            lblAppL5.Text = Val(obj.AppL5 & "").ToString
            lblEnch_AdjL5.Text = Val(obj.Ench_AdjL5 & "").ToString
            ' Each row repeats the same four-label pattern. Adding a leave type means a new branch
            ' in the chain above plus a new block here, both reading the matching Bal, App and
            ' Ench_Adj fields.
            lblAvlbL5.Text = Convert.ToString((Val(obj.BalL5 & "")) - (Val(obj.AppL5 & "")) - (Val(obj.Ench_AdjL5 & "")))
        End If

        ' In the "O" case this is the caller's own object; otherwise it is the new one carrying
        ' the loaded balances.
        Return obj
    End Function
#End Region

#End Region

End Class
