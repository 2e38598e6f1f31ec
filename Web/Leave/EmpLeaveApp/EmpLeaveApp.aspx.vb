' Declares the server-side fields of a Web Forms page: one Protected WithEvents field per control,
' which ASP.NET fills from the control with the same ID in the page markup before Page_Load runs,
' plus private references to helper objects from the imported libraries. Because of WithEvents,
' any method of the class can hook a control's events with a Handles clause on the field name.
' Code reading these controls must go by each field's declared type, since similar names hide
' different control classes.
Imports System.Data.SqlClient
Imports SpineBase.DatabaseConnection
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Text
Imports ProcessEmail
Imports SPineContents

Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Only one ScriptManager is allowed per page, and it must exist before any control that uses
    ''' ASP.NET AJAX partial rendering.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents lblHeader As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbl As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnBack As Global.System.Web.UI.WebControls.HyperLink
    Protected WithEvents spNote As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lvnote As Global.System.Web.UI.HtmlControls.HtmlIframe
    Protected WithEvents lblCalYear As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ddlCalYear As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents divCalYear As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtFromDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblFromDay As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' dpType1 and dpType2 are HtmlSelect, not DropDownList like dpHalfType1 and dpHalfType2, so
    ''' their choice is read through Value rather than SelectedValue.
    ''' </summary>
    Protected WithEvents dpType1 As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents dpHalfType1 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtToDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblToDay As Global.System.Web.UI.WebControls.Label
    Protected WithEvents dpType2 As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents dpHalfType2 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblLeaveType As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblLeaveDesc As Global.System.Web.UI.WebControls.Label
    Protected WithEvents dpUDLeaveType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents dpSLMode As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblSummaryLeaveType As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSummaryLWP As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSummaryLeaveTypeCount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSummaryLWPCount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents PnlLeaveApprSummary As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Despite its label prefix, lblDays is an HtmlInputText, so it is read and set through Value,
    ''' not Text, and on postback the posted value replaces whatever the server last set.
    ''' </summary>
    Protected WithEvents lblDays As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents lblCOAdjDateDisp As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' hdnCOAdjDate keeps its value across postbacks in the form itself as a string, so a date
    ''' stored there must be parsed back on the next request; it is empty until code sets it.
    ''' </summary>
    Protected WithEvents hdnCOAdjDate As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents lblCoDateAdj As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCoAdjType As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtLastWorkingDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtResumptionDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents divGCC_Licence As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtRemark As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblLeaveReasonDisp As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpLeaveReason As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents pnlLeaveReason As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents lblAttachDoc As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' FileUpload1 carries a file only on a full postback of the form that submits it; HasFile is
    ''' False on any other request, and the file is not kept between postbacks.
    ''' </summary>
    Protected WithEvents FileUpload1 As Global.System.Web.UI.WebControls.FileUpload
    Protected WithEvents divAttach As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblTeamMember As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpTeamMember As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents lblCoCount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblErrMsg As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnClear As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblCurMyLeave As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAppMyLeave As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblEnch_AdjMyLeave As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAvlbMyLeave As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtMyLeave As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblCloseMyLeave As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblVirtualPLBal As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCurCL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAppCL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblEnch_AdjCL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAvlbCL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCL As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblCloseCL As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' cl_row and pl_row are server-side table rows, so setting Visible to False stops the whole
    ''' row from being rendered rather than hiding it in the browser.
    ''' </summary>
    Protected WithEvents cl_row As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents lblPL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCurPL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAppPL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblEnch_AdjPL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAvlbPL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPL As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblClosePL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents pl_row As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents lblOL As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCurOth As Global.System.Web.UI.WebControls.Label

    Private sb As StringBuilder
    ''' <summary>
    ''' These private fields are not controls and start as Nothing. ASP.NET creates a new page
    ''' instance for every request, so each must be assigned during that request before use, and
    ''' nothing stored in them survives a postback.
    ''' </summary>
    Private objLeaveSetup As HRUserSetup.WebSetUp
    Private objUserSetup As HRUserSetup.PayslipUserSetUp
    Private obj As HRLeave.EmpLeaveApp
    Private objAtten As SpineAttendance.DailyAttendance
    Private WorkFlowRule As SpineWorkFlow.WorkFlowRules

End Class
