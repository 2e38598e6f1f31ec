Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/Leave/EmpLeaveApp.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(3) As String
            dependencies(0) = "~/Leave/EmpLeaveApp.aspx"
            dependencies(1) = "~/MasterPg.master"
            dependencies(2) = "~/MasterPg.master.cs"
            dependencies(3) = "~/Leave/EmpLeaveApp.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControlHeaderContent(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 93739, True))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As New ScriptManager()
        ScriptManager1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblHeader() As Label
        Dim ctrl As New Label()
        lblHeader = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblHeader"
        ctrl.CssClass = "lblTopHeader"
        ctrl.Text = "Leave"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllbl() As Label
        Dim ctrl As New Label()
        lbl = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbl"
        ctrl.CssClass = "lblHeader"
        ctrl.Text = "Apply"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnBack() As HyperLink
        Dim ctrl As New HyperLink()
        btnBack = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnBack"
        ctrl.CssClass = "backArrow"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Back" & vbCrLf & "            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlspNote() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        spNote = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "spNote"
        ctrl.Visible = False
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("data-toggleValue", "CLDetails")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Note : <i class=""fa fa-exclamation-circle"" aria-hidden=""true""></i>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllvnote() As HtmlIframe
        Dim ctrl As New HtmlIframe()
        lvnote = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lvnote"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "border: none; width: 100%;height:100px;font-family:Verdana;")
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCalYear() As Label
        Dim ctrl As New Label()
        lblCalYear = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCalYear"
        ctrl.Text = "Apply Leave for Period"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlddlCalYear() As DropDownList
        Dim ctrl As New DropDownList()
        ddlCalYear = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlCalYear"
        ctrl.AutoPostBack = True
        AddHandler ctrl.SelectedIndexChanged, AddressOf Me.ddlCalYear_SelectedIndexChanged
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivCalYear() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divCalYear = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "leaveRow")
        ctrl.ID = "divCalYear"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Dim yearLabel As Label
        Dim yearList As DropDownList
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""panleBlock maR"">" & vbCrLf & "                    "))
        yearLabel = __BuildControllblCalYear()
        parser.AddParsedSubObject(yearLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div class=""leaveInput h70"">" & vbCrLf & "                    "))
        yearList = __BuildControlddlCalYear()
        parser.AddParsedSubObject(yearList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtFromDate() As TextBox
        Dim ctrl As New TextBox()
        txtFromDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "frmDate"
        ctrl.ID = "txtFromDate"
        ctrl.MaxLength = 9
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "From Date")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblFromDay() As Label
        Dim ctrl As New Label()
        lblFromDay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblFromDay"
        ctrl.CssClass = "lblFromDay"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpType1() As HtmlSelect
        Dim ctrl As New HtmlSelect()
        dpType1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "dpType1"
        ctrl.Name = "dpType1"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", " CalcLeaveDays('txtFromDate','txtToDate','lblDays','dpType1','dpType2','hdnWeeklyOff','hdnPH','hdnWeeklyOffDays'); SetLeaveType('lblDays'); GetVirtualLeave();")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpHalfType1() As DropDownList
        Dim ctrl As New DropDownList()
        dpHalfType1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpHalfType1"
        ctrl.Enabled = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtToDate() As TextBox
        Dim ctrl As New TextBox()
        txtToDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtToDate"
        ctrl.CssClass = "toDate"
        ctrl.MaxLength = 9
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "To Date")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblToDay() As Label
        Dim ctrl As New Label()
        lblToDay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblToDay"
        ctrl.CssClass = "lblToDay"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpType2() As HtmlSelect
        Dim ctrl As New HtmlSelect()
        dpType2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "dpType2"
        ctrl.Disabled = True
        ctrl.Name = "dpType2"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", " CalcLeaveDays('txtFromDate','txtToDate','lblDays','dpType1','dpType2','hdnWeeklyOff','hdnPH','hdnWeeklyOffDays');SetLeaveType('lblDays'); GetVirtualLeave();")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpHalfType2() As DropDownList
        Dim ctrl As New DropDownList()
        dpHalfType2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpHalfType2"
        ctrl.Enabled = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblLeaveType() As Label
        Dim ctrl As New Label()
        lblLeaveType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblLeaveType"
        ctrl.Text = "Leave Type"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblLeaveDesc() As Label
        Dim ctrl As New Label()
        lblLeaveDesc = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblLeaveDesc"
        ctrl.Text = ""
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpUDLeaveType() As DropDownList
        Dim ctrl As New DropDownList()
        dpUDLeaveType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpUDLeaveType"
        ctrl.AutoPostBack = False
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", "GetSlvEmpList()")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpSLMode() As DropDownList
        Dim ctrl As New DropDownList()
        dpSLMode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpSLMode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSummaryLeaveType() As Label
        Dim ctrl As New Label()
        lblSummaryLeaveType = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Text = "PL"
        ctrl.ID = "lblSummaryLeaveType"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSummaryLWP() As Label
        Dim ctrl As New Label()
        lblSummaryLWP = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Text = "LWP"
        ctrl.ID = "lblSummaryLWP"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSummaryLeaveTypeCount() As Label
        Dim ctrl As New Label()
        lblSummaryLeaveTypeCount = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Text = "0"
        ctrl.ID = "lblSummaryLeaveTypeCount"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSummaryLWPCount() As Label
        Dim ctrl As New Label()
        lblSummaryLWPCount = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Text = "0"
        ctrl.ID = "lblSummaryLWPCount"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlPnlLeaveApprSummary() As Panel
        Dim ctrl As New Panel()
        PnlLeaveApprSummary = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "PnlLeaveApprSummary"
        ctrl.CssClass = "CustList"
        ctrl.Width = New Unit(160.0R, UnitType.Pixel)
        Dim leaveTypeLabel As Label
        Dim lwpLabel As Label
        Dim leaveTypeCountLabel As Label
        Dim lwpCountLabel As Label
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(93739, 496, True))
        leaveTypeLabel = __BuildControllblSummaryLeaveType()
        parser.AddParsedSubObject(leaveTypeLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(94235, 258, True))
        lwpLabel = __BuildControllblSummaryLWP()
        parser.AddParsedSubObject(lwpLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(94493, 393, True))
        leaveTypeCountLabel = __BuildControllblSummaryLeaveTypeCount()
        parser.AddParsedSubObject(leaveTypeCountLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(94886, 274, True))
        lwpCountLabel = __BuildControllblSummaryLWPCount()
        parser.AddParsedSubObject(lwpCountLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                    </div>" & vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel10() As Label
        Dim ctrl As New Label()
        Label10 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label10"
        ctrl.Text = "Total Days"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblDays() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        lblDays = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "daysCount noBlur")
        ctrl.ID = "lblDays"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", "CalcLeaveDays('txtFromDate','txtToDate','lblDays','dpType1','dpType2','hdnWeeklyOff','hdnPH','hdnWeeklyOffDays'); SetLeaveType('lblDays');")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCOAdjDateDisp() As Label
        Dim ctrl As New Label()
        lblCOAdjDateDisp = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCOAdjDateDisp"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnCOAdjDate() As HiddenField
        Dim ctrl As New HiddenField()
        hdnCOAdjDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOAdjDate"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCoDateAdj() As Label
        Dim ctrl As New Label()
        lblCoDateAdj = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Text = "CO Adjustment date "
        ctrl.ID = "lblCoDateAdj"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCoAdjType() As Label
        Dim ctrl As New Label()
        lblCoAdjType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCoAdjType"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtLastWorkingDate() As TextBox
        Dim ctrl As New TextBox()
        txtLastWorkingDate = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "LastWorkingDate"
        ctrl.ID = "txtLastWorkingDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Last Working Date")
        ctrl.MaxLength = 9
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtResumptionDate() As TextBox
        Dim ctrl As New TextBox()
        txtResumptionDate = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtResumptionDate"
        ctrl.CssClass = "ResumptionDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Resumption Date")
        ctrl.MaxLength = 9
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivGCC_Licence() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divGCC_Licence = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divGCC_Licence"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "leaveRow")
        Dim lastWorkingBox As TextBox
        Dim resumptionBox As TextBox
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""panelBlock marR"">" & vbCrLf & "                    <div class=""leaveLabel"">" & vbCrLf & "                        Last Working Date" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""leaveInput h70"">" & vbCrLf & "                        "))
        lastWorkingBox = __BuildControltxtLastWorkingDate()
        parser.AddParsedSubObject(lastWorkingBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(95160, 286, True))
        resumptionBox = __BuildControltxtResumptionDate()
        parser.AddParsedSubObject(resumptionBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRemark() As TextBox
        Dim ctrl As New TextBox()
        txtRemark = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "countRemarks"
        ctrl.ID = "txtRemark"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Reason")
        ctrl.TextMode = TextBoxMode.MultiLine
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblLeaveReasonDisp() As Label
        Dim ctrl As New Label()
        lblLeaveReasonDisp = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblLeaveReasonDisp"
        ctrl.Text = "Leave Category *"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldrpLeaveReason() As DropDownList
        Dim ctrl As New DropDownList()
        drpLeaveReason = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "drpLeaveReason"
        ctrl.DataSourceID = "SqlDataSource2"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", "showMyText()")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlpnlLeaveReason() As Panel
        Dim ctrl As New Panel()
        pnlLeaveReason = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "pnlLeaveReason"
        Dim reasonList As DropDownList
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        reasonList = __BuildControldrpLeaveReason()
        parser.AddParsedSubObject(reasonList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divLeaveReasonDisp"">" & vbCrLf & "                    </div>" & vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlSqlDataSource2() As SqlDataSource
        Dim ctrl As New SqlDataSource()
        SqlDataSource2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "SqlDataSource2"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAttachDoc() As Label
        Dim ctrl As New Label()
        lblAttachDoc = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAttachDoc"
        ctrl.Text = "Attach Document"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlFileUpload1() As FileUpload
        Dim ctrl As New FileUpload()
        FileUpload1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "FileUpload1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivAttach() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divAttach = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "leaveRow")
        ctrl.ID = "divAttach"
        Dim attachLabel As Label
        Dim upload As FileUpload
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""leaveLabel"">" & vbCrLf & "                    "))
        attachLabel = __BuildControllblAttachDoc()
        parser.AddParsedSubObject(attachLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                "))
        upload = __BuildControlFileUpload1()
        parser.AddParsedSubObject(upload)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblTeamMember() As Label
        Dim ctrl As New Label()
        lblTeamMember = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTeamMember"
        ctrl.Text = "Substitute Attendee *"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldrpTeamMember() As DropDownList
        Dim ctrl As New DropDownList()
        drpTeamMember = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "drpTeamMember"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlPanel2() As Panel
        Dim ctrl As New Panel()
        Panel2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Panel2"
        Dim memberList As DropDownList
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        memberList = __BuildControldrpTeamMember()
        parser.AddParsedSubObject(memberList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCoCount() As Label
        Dim ctrl As New Label()
        lblCoCount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCoCount"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblErrMsg() As Label
        Dim ctrl As New Label()
        lblErrMsg = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblErrMsg"
        ctrl.CssClass = "errorMsg"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSave() As Button
        Dim ctrl As New Button()
        btnSave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "bgbutton"
        ctrl.ID = "btnSave"
        ctrl.Text = "Apply"
        ctrl.OnClientClick = "CalcLeaveDays('txtFromDate','txtToDate','lblDays','dpType1','dpType2','hdnWeeklyOff','hdnPH','hdnWeeklyOffDays'); SetLeaveType('lblDays'); return ValidateForm();"
        Return ctrl
    End Function
End Class
End Namespace
