Partial Public Class Leave_LeaveCancelList

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''lblTopHeader control.
    '''</summary>
    Protected WithEvents lblTopHeader As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblHeader control.
    '''</summary>
    Protected WithEvents lblHeader As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btnBack control.
    '''</summary>
    Protected WithEvents btnBack As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''spNote control.
    '''</summary>
    Protected WithEvents spNote As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnDelete control.
    '''</summary>
    Protected WithEvents btnDelete As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lvnote control.
    '''</summary>
    Protected WithEvents lvnote As Global.System.Web.UI.HtmlControls.HtmlIframe

    '''<summary>
    '''lblErrMsg1 control.
    '''</summary>
    Protected WithEvents lblErrMsg1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ListView1 control.
    '''</summary>
    Protected WithEvents ListView1 As Global.System.Web.UI.WebControls.ListView

    '''<summary>
    '''SqlDataSource1 control.
    '''</summary>
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource

    '''<summary>
    '''divlistview control.
    '''</summary>
    Protected WithEvents divlistview As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblAppDateexd control.
    '''</summary>
    Protected WithEvents lblAppDateexd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblFromDtExd control.
    '''</summary>
    Protected WithEvents lblFromDtExd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label2 control.
    '''</summary>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblToDtexd control.
    '''</summary>
    Protected WithEvents lblToDtexd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblReasonexd control.
    '''</summary>
    Protected WithEvents lblReasonexd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppDaysexd control.
    '''</summary>
    Protected WithEvents lblAppDaysexd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblApproveDtexd control.
    '''</summary>
    Protected WithEvents lblApproveDtexd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblLeaveTypeexd control.
    '''</summary>
    Protected WithEvents lblLeaveTypeexd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblFeedbackexd control.
    '''</summary>
    Protected WithEvents lblFeedbackexd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblApplyDate control.
    '''</summary>
    Protected WithEvents lblApplyDate As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtFromDate control.
    '''</summary>
    Protected WithEvents txtFromDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblFromDay control.
    '''</summary>
    Protected WithEvents lblFromDay As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''dpType1 control.
    '''</summary>
    Protected WithEvents dpType1 As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''dpType2 control.
    '''</summary>
    Protected WithEvents dpType2 As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''txtToDate control.
    '''</summary>
    Protected WithEvents txtToDate As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblToDay control.
    '''</summary>
    Protected WithEvents lblToDay As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''dpHalfType1 control.
    '''</summary>
    Protected WithEvents dpHalfType1 As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''dpHalfType2 control.
    '''</summary>
    Protected WithEvents dpHalfType2 As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lblLeaveType control.
    '''</summary>
    Protected WithEvents lblLeaveType As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblLeaveDesc control.
    '''</summary>
    Protected WithEvents lblLeaveDesc As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblLeaveType0 control.
    '''</summary>
    Protected WithEvents lblLeaveType0 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''dpLeaveType control.
    '''</summary>
    Protected WithEvents dpLeaveType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''dpUDLeaveType control.
    '''</summary>
    Protected WithEvents dpUDLeaveType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''dpSLMode control.
    '''</summary>
    Protected WithEvents dpSLMode As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtRemark control.
    '''</summary>
    Protected WithEvents txtRemark As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblDays control.
    '''</summary>
    Protected WithEvents lblDays As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''lblDAType1 control.
    '''</summary>
    Protected WithEvents lblDAType1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblHalfDAType1 control.
    '''</summary>
    Protected WithEvents lblHalfDAType1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblDAType2 control.
    '''</summary>
    Protected WithEvents lblDAType2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblHalfDAType2 control.
    '''</summary>
    Protected WithEvents lblHalfDAType2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppDays control.
    '''</summary>
    Protected WithEvents lblAppDays As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''divExpenseDetails control.
    '''</summary>
    Protected WithEvents divExpenseDetails As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblMsg control.
    '''</summary>
    Protected WithEvents lblMsg As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblErrMsg control.
    '''</summary>
    Protected WithEvents lblErrMsg As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label1 control.
    '''</summary>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''btnSave control.
    '''</summary>
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnClear control.
    '''</summary>
    Protected WithEvents btnClear As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''pnlEdit control.
    '''</summary>
    Protected WithEvents pnlEdit As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''hdnTotalRecordCount control.
    '''</summary>
    Protected WithEvents hdnTotalRecordCount As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnToDate control.
    '''</summary>
    Protected WithEvents hdnToDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnFromDate control.
    '''</summary>
    Protected WithEvents hdnFromDate As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnisChkCutoff control.
    '''</summary>
    Protected WithEvents hdnisChkCutoff As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnWeeklyOff control.
    '''</summary>
    Protected WithEvents hdnWeeklyOff As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnWeeklyOffDays control.
    '''</summary>
    Protected WithEvents hdnWeeklyOffDays As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnPH control.
    '''</summary>
    Protected WithEvents hdnPH As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnExcWeeklyOffPH control.
    '''</summary>
    Protected WithEvents hdnExcWeeklyOffPH As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnExcWeeklyOffPHSetUp control.
    '''</summary>
    Protected WithEvents hdnExcWeeklyOffPHSetUp As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSLHalfMode control.
    '''</summary>
    Protected WithEvents hdnSLHalfMode As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLeaveCancelAutoApprove control.
    '''</summary>
    Protected WithEvents hdnLeaveCancelAutoApprove As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''empCode control.
    '''</summary>
    Protected WithEvents empCode As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnFromDay control.
    '''</summary>
    Protected WithEvents hdnFromDay As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnToDay control.
    '''</summary>
    Protected WithEvents hdnToDay As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLeaveAppType control.
    '''</summary>
    Protected WithEvents hdnLeaveAppType As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnAppId control.
    '''</summary>
    Protected WithEvents hdnAppId As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnRestrictLeaveCancelForProcMnth control.
    '''</summary>
    Protected WithEvents hdnRestrictLeaveCancelForProcMnth As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnReqType control.
    '''</summary>
    Protected WithEvents hdnReqType As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnLeaveAction control.
    '''</summary>
    Protected WithEvents hdnLeaveAction As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnRestrictODforHalfDay control.
    '''</summary>
    Protected WithEvents hdnRestrictODforHalfDay As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnDisableHalfDayLeave control.
    '''</summary>
    Protected WithEvents hdnDisableHalfDayLeave As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnRestrictforTypeHalfDayLeave control.
    '''</summary>
    Protected WithEvents hdnRestrictforTypeHalfDayLeave As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''isActiveDiv control.
    '''</summary>
    Protected WithEvents isActiveDiv As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''IsEmptyCall control.
    '''</summary>
    Protected WithEvents IsEmptyCall As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnAppId_Ref control.
    '''</summary>
    Protected WithEvents hdnAppId_Ref As Global.System.Web.UI.WebControls.HiddenField
End Class
