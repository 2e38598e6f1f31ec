Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvLwpDays() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvLwpDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvLwpDays"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvCo() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvCo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvCo"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvCoDays() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvCoDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvCoDays"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL1() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL1Days() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL1Days = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL1Days"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL2() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL2"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL2Days() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL2Days = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL2Days"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL3() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL3"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL3Days() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL3Days = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL3Days"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL4() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL4 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL4"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL4Days() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL4Days = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL4Days"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL5() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL5 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL5"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvL5Days() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvL5Days = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvL5Days"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnValidateonLvType() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnValidateonLvType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnValidateonLvType"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlvRestrictPastDays() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSlvRestrictPastDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvRestrictPastDays"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnIsSubstituteReq() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnIsSubstituteReq = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIsSubstituteReq"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnAppWithOutLvCat() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnAppWithOutLvCat = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAppWithOutLvCat"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnShowLeavedesc() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnShowLeavedesc = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnShowLeavedesc"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnLeaveDescDisp() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnLeaveDescDisp = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLeaveDescDisp"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblAppDate() As Global.System.Web.UI.WebControls.TextBox
        Dim ctrl As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        lblAppDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppDate"
        ctrl.Text = ""
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none;")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnRestrictedMonthsForLeave() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnRestrictedMonthsForLeave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRestrictedMonthsForLeave"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnForPeriod() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnForPeriod = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnForPeriod"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnForPeriodFromDate() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnForPeriodFromDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnForPeriodFromDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnForPeriodToDate() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnForPeriodToDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnForPeriodToDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSelectedCoAdjDate() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnSelectedCoAdjDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSelectedCoAdjDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCOAdjustmenttype1() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnCOAdjustmenttype1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOAdjustmenttype1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCOAdjustmentHalfType1() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnCOAdjustmentHalfType1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOAdjustmentHalfType1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCOPlusHalfDay() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnCOPlusHalfDay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOPlusHalfDay"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnUAEVersion() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnUAEVersion = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnUAEVersion"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnApproveCountSummary() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnApproveCountSummary = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnApproveCountSummary"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnShowVirtualBalforPL() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnShowVirtualBalforPL = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnShowVirtualBalforPL"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnMonthlyIncrVarforVirtualBal() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnMonthlyIncrVarforVirtualBal = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnMonthlyIncrVarforVirtualBal"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnLastProcessDate() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnLastProcessDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLastProcessDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnIncrementValue() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnIncrementValue = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIncrementValue"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPeriodFromDate() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnPeriodFromDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPeriodFromDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPeriodToDate() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnPeriodToDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPeriodToDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnLastWorkingDate() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnLastWorkingDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLastWorkingDate"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDoJoin() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnDoJoin = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnDoJoin"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnEmpGrade() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnEmpGrade = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnEmpGrade"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnWeeklyOffDays() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnWeeklyOffDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnWeeklyOffDays"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnRestrictLWP() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnRestrictLWP = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRestrictLWP"
        ctrl.Value = "N"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnAllLeaveBalance() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnAllLeaveBalance = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAllLeaveBalance"
        ctrl.Value = "0"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDisableforTypeHalfDayLeave() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnDisableforTypeHalfDayLeave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnDisableforTypeHalfDayLeave"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCOBalanceCount() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnCOBalanceCount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOBalanceCount"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnInstanceOnAttenPeriod() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnInstanceOnAttenPeriod = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnInstanceOnAttenPeriod"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnHideLeaveBalance() As Global.System.Web.UI.WebControls.HiddenField
        Dim ctrl As Global.System.Web.UI.WebControls.HiddenField = New Global.System.Web.UI.WebControls.HiddenField()
        hdnHideLeaveBalance = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnHideLeaveBalance"
        Return ctrl
    End Function
End Class
End Namespace
