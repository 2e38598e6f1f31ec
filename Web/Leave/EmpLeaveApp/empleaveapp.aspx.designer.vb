Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''lblAppOth control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppOth As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjOth control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjOth As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbOth control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbOth As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtOL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtOL As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseOth control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseOth As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ol_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ol_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblSL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblSL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCurSL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCurSL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppSL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppSL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjSL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjSL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbSL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbSL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtSL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtSL As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseSL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseSL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''sl_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents sl_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblCO control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCO As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCurCO control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCurCO As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppCO control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppCO As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjCO control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjCO As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbCO control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbCO As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtCO control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtCO As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseCO control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseCO As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''co_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents co_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblLwp control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblLwp As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjLWP control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjLWP As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtLWP control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtLWP As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Label12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label12 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lwp_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lwp_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblL1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCurL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCurL1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppL1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjL1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbL1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtL1 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseL1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseL1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''L1_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents L1_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblL2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCurL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCurL2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppL2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjL2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbL2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtL2 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseL2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseL2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''L2_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents L2_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblL3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCurL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCurL3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppL3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjL3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbL3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtL3 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseL3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseL3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''L3_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents L3_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblL4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCurL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCurL4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppL4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjL4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbL4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtL4 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseL4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseL4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''L4_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents L4_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''lblL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblL5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblCurL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCurL5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAppL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAppL5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblEnch_AdjL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblEnch_AdjL5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblAvlbL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblAvlbL5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtL5 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblCloseL5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCloseL5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''L5_row control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents L5_row As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''tabLeavebal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tabLeavebal As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''pnlLeaveCount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlLeaveCount As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''dpLeaveType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dpLeaveType As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lblTransID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTransID As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''empCode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents empCode As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''txtHFld control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHFld As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''HdnTransNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HdnTransNo As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''SqlDataSource1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource

    '''<summary>
    '''hdnLeaveAppType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnLeaveAppType As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnWeeklyOff control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnWeeklyOff As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnPH control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdnPH As Global.System.Web.UI.WebControls.HiddenField

End Class
