Option Strict On
Option Explicit On


Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''hdnSlvRestrictPastDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvRestrictPastDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIsSubstituteReq control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIsSubstituteReq As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnAppWithOutLvCat control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnAppWithOutLvCat As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnShowLeavedesc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnShowLeavedesc As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLeaveDescDisp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnLeaveDescDisp As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''lblAppDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''hdnRestrictedMonthsForLeave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnRestrictedMonthsForLeave As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnForPeriod control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnForPeriod As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnForPeriodFromDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnForPeriodFromDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnForPeriodToDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnForPeriodToDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSelectedCoAdjDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSelectedCoAdjDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOAdjustmenttype1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOAdjustmenttype1 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOAdjustmentHalfType1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOAdjustmentHalfType1 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOPlusHalfDay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOPlusHalfDay As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnUAEVersion control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnUAEVersion As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnApproveCountSummary control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnApproveCountSummary As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnShowVirtualBalforPL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnShowVirtualBalforPL As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnMonthlyIncrVarforVirtualBal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnMonthlyIncrVarforVirtualBal As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLastProcessDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnLastProcessDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIncrementValue control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIncrementValue As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnPeriodFromDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnPeriodFromDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnPeriodToDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnPeriodToDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLastWorkingDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnLastWorkingDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnDoJoin control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnDoJoin As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnEmpGrade control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnEmpGrade As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnWeeklyOffDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnWeeklyOffDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnRestrictLWP control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnRestrictLWP As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnAllLeaveBalance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnAllLeaveBalance As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnDisableforTypeHalfDayLeave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnDisableforTypeHalfDayLeave As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOBalanceCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOBalanceCount As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnInstanceOnAttenPeriod control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnInstanceOnAttenPeriod As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnHideLeaveBalance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnHideLeaveBalance As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Profile property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

End Class
