' Fills the page's leave labels for the period held in the hidden from/to date fields, for every
' leave category and again for the category picked in the leave-type dropdown. The single function
' builds a fresh HRLeave.EmpLeaveApp from page controls and asks it for figures through
' LeaveBalance. It then writes current balance, applied, Ench_Adj and available labels in that
' order. Available values read back the applied labels written earlier in the same call, so that
' order must be kept.
Imports HRLeave

Partial Class EmpLeaveApp
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Returns the object it used. When hdnLeaveAppType is "O", nothing is recalculated: the
    ''' caller's obj comes back untouched and every label keeps its previous text.
    ''' </summary>
    Private Function SetLeaveBal_LvPeriod(ByVal obj As HRLeave.EmpLeaveApp) As HRLeave.EmpLeaveApp
        If hdnLeaveAppType.Value <> "O" Then
            ' The passed-in obj is discarded, so any state the caller had set on it does not reach
            ' LeaveBalance.
            obj = New HRLeave.EmpLeaveApp
            obj.AppType = dpLeaveType.Text
            obj.SLHalfMode = hdnSLHalfMode.Value
            ' SLMode is 2 only when half mode is enabled ("1") and the SL mode dropdown text
            ' starts with "F". For example, "1" with a selection starting with "F" gives 2, while
            ' "1" with any other first letter, or "0" with anything, gives 1.
            If (hdnSLHalfMode.Value = "1" And Left(dpSLMode.Text, 1) = "F") Then
                obj.SLMode = 2
            Else
                obj.SLMode = 1
            End If
            ' LeaveBalance runs only when both period dates are present. Otherwise the labels
            ' below show whatever a freshly constructed object holds. Convert.ToInt32 throws if
            ' empCode or HdnTransNo is empty or not numeric.
            If hdnForPeriodFromDate.Value <> "" And hdnForPeriodToDate.Value <> "" Then
                obj.LeaveBalance(Format(hdnForPeriodFromDate.Value, ""), Format(hdnForPeriodToDate.Value, ""), Convert.ToInt32(empCode.Value), Convert.ToInt32(HdnTransNo.Value))
            End If
            ' Appending "" turns a Nothing property into an empty string, and Val of that, or of
            ' any text with no leading number, is 0. A missing balance therefore shows as "0"
            ' rather than failing.
            lblCurCL.Text = Val(obj.BalCL & "").ToString
            lblCurPL.Text = Val(obj.BalPL & "").ToString
            lblCurSL.Text = Val(obj.BalSL & "").ToString
            lblCurOth.Text = Val(obj.BalOTH & "").ToString
            lblCurCO.Text = Val(obj.BalCO & "").ToString
            lblCurL1.Text = Val(obj.BalL1 & "").ToString
            lblCurL2.Text = Val(obj.BalL2 & "").ToString
            lblCurL3.Text = Val(obj.BalL3 & "").ToString
            lblCurL4.Text = Val(obj.BalL4 & "").ToString
            lblCurL5.Text = Val(obj.BalL5 & "").ToString

            ' "OL" maps to the OTH fields; every other code maps to the field of the same name. If
            ' AppType matches none of these codes, the MyLeave label keeps its earlier text.
            If obj.AppType = "PL" Then
                lblCurMyLeave.Text = Val(obj.BalPL & "").ToString
            ElseIf obj.AppType = "CL" Then
                lblCurMyLeave.Text = Val(obj.BalCL & "").ToString
            ElseIf obj.AppType = "SL" Then
                lblCurMyLeave.Text = Val(obj.BalSL & "").ToString
            ElseIf obj.AppType = "CO" Then
                lblCurMyLeave.Text = Val(obj.BalCO & "").ToString
            ElseIf obj.AppType = "OL" Then
                lblCurMyLeave.Text = Val(obj.BalOTH & "").ToString
            ElseIf obj.AppType = "L1" Then
                lblCurMyLeave.Text = Val(obj.BalL1 & "").ToString
            ElseIf obj.AppType = "L2" Then
                lblCurMyLeave.Text = Val(obj.BalL2 & "").ToString
            ElseIf obj.AppType = "L3" Then
                lblCurMyLeave.Text = Val(obj.BalL3 & "").ToString
            ElseIf obj.AppType = "L4" Then
                lblCurMyLeave.Text = Val(obj.BalL4 & "").ToString
            ElseIf obj.AppType = "L5" Then
                lblCurMyLeave.Text = Val(obj.BalL5 & "").ToString
            End If

            ' The applied labels must be filled before the available calculation, which reads
            ' these label texts rather than the object's properties.
            lblAppCL.Text = Convert.ToString(Val(obj.AppCL & ""))
            lblAppPL.Text = Convert.ToString(Val(obj.AppPL & ""))
            lblAppSL.Text = Convert.ToString(Val(obj.AppSL & ""))
            lblAppOth.Text = Convert.ToString(Val(obj.AppOTH & ""))
            lblAppCO.Text = Convert.ToString(Val(obj.AppCO & ""))
            lblAppL1.Text = Convert.ToString(Val(obj.AppL1 & ""))
            lblAppL2.Text = Convert.ToString(Val(obj.AppL2 & ""))
            lblAppL3.Text = Convert.ToString(Val(obj.AppL3 & ""))
            lblAppL4.Text = Convert.ToString(Val(obj.AppL4 & ""))
            lblAppL5.Text = Convert.ToString(Val(obj.AppL5 & ""))

            ' The Ench_Adj figures are shown on their own and are also subtracted when the
            ' available amounts are computed.
            lblEnch_AdjCL.Text = Val(obj.Ench_AdjCL & "").ToString
            lblEnch_AdjPL.Text = Val(obj.Ench_AdjPL & "").ToString
            lblEnch_AdjSL.Text = Val(obj.Ench_AdjSL & "").ToString
            lblEnch_AdjOth.Text = Val(obj.Ench_AdjOTH & "").ToString
            lblEnch_AdjCO.Text = Val(obj.Ench_AdjCO & "").ToString
            lblEnch_AdjL1.Text = Val(obj.Ench_AdjL1 & "").ToString
            lblEnch_AdjL2.Text = Val(obj.Ench_AdjL2 & "").ToString
            lblEnch_AdjL3.Text = Val(obj.Ench_AdjL3 & "").ToString
            lblEnch_AdjL4.Text = Val(obj.Ench_AdjL4 & "").ToString
            lblEnch_AdjL5.Text = Val(obj.Ench_AdjL5 & "").ToString

            ' Same code-to-field mapping as the current-balance block. lblAppMyLeave is read back
            ' when the available amount for the chosen type is computed.
            If obj.AppType = "PL" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppPL & ""))
            ElseIf obj.AppType = "CL" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppCL & ""))
            ElseIf obj.AppType = "SL" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppSL & ""))
            ElseIf obj.AppType = "CO" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppCO & ""))
            ElseIf obj.AppType = "OL" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppOTH & ""))
            ElseIf obj.AppType = "L1" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppL1 & ""))
            ElseIf obj.AppType = "L2" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppL2 & ""))
            ElseIf obj.AppType = "L3" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppL3 & ""))
            ElseIf obj.AppType = "L4" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppL4 & ""))
            ElseIf obj.AppType = "L5" Then
                lblAppMyLeave.Text = Convert.ToString(Val(obj.AppL5 & ""))
            End If
            ' Available = balance - applied - Ench_Adj, with each part converted by Val. For
            ' example, BalCL "12.5", applied label "2" and Ench_AdjCL "1" give 12.5 - 2 - 1 = 9.5,
            ' shown as "9.5". A negative result is displayed as is.
            lblAvlbCL.Text = Convert.ToString(Val(obj.BalCL & "") - Val(lblAppCL.Text & "") - Val(obj.Ench_AdjCL & ""))
            lblAvlbPL.Text = Convert.ToString(Val(obj.BalPL & "") - Val(lblAppPL.Text & "") - Val(obj.Ench_AdjPL & ""))
            lblAvlbSL.Text = Convert.ToString(Val(obj.BalSL & "") - Val(lblAppSL.Text & "") - Val(obj.Ench_AdjSL & ""))
            lblAvlbOth.Text = Convert.ToString(Val(obj.BalOTH & "") - Val(lblAppOth.Text & "") - Val(obj.Ench_AdjOTH & ""))
            lblAvlbCO.Text = Convert.ToString(Val(obj.BalCO & "") - Val(lblAppCO.Text & "") - Val(obj.Ench_AdjCO & ""))
            lblAvlbL1.Text = Convert.ToString(Val(obj.BalL1 & "") - Val(lblAppL1.Text & "") - Val(obj.Ench_AdjL1 & ""))
            lblAvlbL2.Text = Convert.ToString(Val(obj.BalL2 & "") - Val(lblAppL2.Text & "") - Val(obj.Ench_AdjL2 & ""))
            lblAvlbL3.Text = Convert.ToString(Val(obj.BalL3 & "") - Val(lblAppL3.Text & "") - Val(obj.Ench_AdjL3 & ""))
            lblAvlbL4.Text = Convert.ToString(Val(obj.BalL4 & "") - Val(lblAppL4.Text & "") - Val(obj.Ench_AdjL4 & ""))
            lblAvlbL5.Text = Convert.ToString(Val(obj.BalL5 & "") - Val(lblAppL5.Text & "") - Val(obj.Ench_AdjL5 & ""))

            ' Reuses lblAppMyLeave from above. If AppType had no match there, no branch matches
            ' here either, and the label is left unchanged.
            If obj.AppType = "PL" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalPL & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjPL & ""))
            ElseIf obj.AppType = "CL" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalCL & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjCL & ""))
            ElseIf obj.AppType = "SL" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalSL & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjSL & ""))
            ElseIf obj.AppType = "CO" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalCO & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjCO & ""))
            ElseIf obj.AppType = "OL" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalOTH & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjOTH & ""))
            ElseIf obj.AppType = "L1" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalL1 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL1 & ""))
            ElseIf obj.AppType = "L2" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalL2 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL2 & ""))
            ElseIf obj.AppType = "L3" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalL3 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL3 & ""))
            ElseIf obj.AppType = "L4" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalL4 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL4 & ""))
            ElseIf obj.AppType = "L5" Then
                lblAvlbMyLeave.Text = Convert.ToString(Val(obj.BalL5 & "") - Val(lblAppMyLeave.Text & "") - Val(obj.Ench_AdjL5 & ""))
            End If
        End If
        ' Callers receive the new object carrying the LeaveBalance results, or their own object
        ' when the "O" type skipped the refresh.
        Return obj
    End Function
End Class
