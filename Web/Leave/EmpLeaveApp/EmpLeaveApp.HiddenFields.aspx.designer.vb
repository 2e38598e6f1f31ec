Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''hdnAllowNegBal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnAllowNegBal As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnMergeLeave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnMergeLeave As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnPLPre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnPLPre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnPLPost control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnPLPost As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCLPre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCLPre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCLPost control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCLPost As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSLPre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSLPre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSLPost control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSLPost As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnOLPre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnOLPre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnOLPost control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnOLPost As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnExcWeeklyOffPH control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnExcWeeklyOffPH As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnExcWeeklyOffPHSetUp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnExcWeeklyOffPHSetUp As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSLHalfMode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSLHalfMode As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnDisableHalfDayLeave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnDisableHalfDayLeave As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL1Pre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL1Pre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL2Pre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL2Pre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL3Pre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL3Pre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL4Pre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL4Pre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL5Pre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL5Pre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL1Post control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL1Post As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL2Post control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL2Post As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL3Post control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL3Post As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL4Post control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL4Post As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnL5Post control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnL5Post As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnUserType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnUserType As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnNegBal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnNegBal As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOPlusAppType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOPlusAppType As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnEditMode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnEditMode As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOAdjDaysSetting control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOAdjDaysSetting As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_PL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_PL As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_CL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_CL As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_SL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_SL As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_OL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_OL As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_L1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_L1 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_L2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_L2 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_L3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_L3 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_L4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_L4 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_L5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_L5 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnApr_WStage control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnApr_WStage As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnGUID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnGUID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnAppDocs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnAppDocs As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnUploadedFile control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnUploadedFile As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSLAttachmentReqDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSLAttachmentReqDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOMinusPre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOMinusPre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnCOMinusPost control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnCOMinusPost As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_COMinus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_COMinus As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLWPPre control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnLWPPre As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLWPPost control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnLWPPost As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIgnoreWOPH_LWP control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnIgnoreWOPH_LWP As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnRestrictODforHalfDay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnRestrictODforHalfDay As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnTeamMemberAsFirstLeaveAppr control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnTeamMemberAsFirstLeaveAppr As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLeaveType_TeamMemAs1stApr control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnLeaveType_TeamMemAs1stApr As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvPl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvPl As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvPlDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvPlDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvCl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvCl As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvClDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvClDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvSl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvSl As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvSlDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvSlDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvOl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvOl As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvOlDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvOlDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvLwp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvLwp As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvLwpDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvLwpDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvCo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvCo As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvCoDays control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvCoDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL1 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL1Days control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL1Days As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL2 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL2Days control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL2Days As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL3 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL3Days control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL3Days As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL4 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL4Days control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL4Days As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL5 As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSlvL5Days control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnSlvL5Days As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnValidateonLvType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnValidateonLvType As Global.System.Web.UI.WebControls.HiddenField

End Class
