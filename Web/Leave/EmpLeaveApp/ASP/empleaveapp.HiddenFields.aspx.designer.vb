Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    <DebuggerNonUserCode>
    Private Function __BuildControlpnlLeaveCount() As Panel
        Dim ctrl As Panel = New Panel()
        pnlLeaveCount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "pnlLeaveCount"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
        Dim table As HtmlTable
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""dataList"">" & vbCrLf & "                    "))
        table = __BuildControltabLeavebal()
        parser.AddParsedSubObject(table)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControldpLeaveType() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        dpLeaveType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpLeaveType"
        ctrl.AutoPostBack = True
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControllblTransID() As Label
        Dim ctrl As Label = New Label()
        lblTransID = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTransID"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlempCode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        empCode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "empCode"
        ctrl.Value = "1"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControltxtHFld() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        txtHFld = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "txtHFld"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlHdnTransNo() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        HdnTransNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "HdnTransNo"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control104() As SessionParameter
        Dim param As SessionParameter = New SessionParameter()
        param.Name = "Emp_Code"
        param.SessionField = "EmpCode"
        param.Type = TypeCode.Int32
        Return param
    End Function

    <DebuggerNonUserCode>
    Private Sub __BuildControl__control103(ByVal __ctrl As ParameterCollection)
        Dim param As SessionParameter = __BuildControl__control104()
        __ctrl.Add(param)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControlSqlDataSource1() As SqlDataSource
        Dim ctrl As SqlDataSource = New SqlDataSource()
        SqlDataSource1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "SqlDataSource1"
        __BuildControl__control103(ctrl.SelectParameters)
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnLeaveAppType() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnLeaveAppType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLeaveAppType"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnWeeklyOff() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnWeeklyOff = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnWeeklyOff"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnPH() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnPH = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPH"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnAllowNegBal() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnAllowNegBal = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAllowNegBal"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnMergeLeave() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnMergeLeave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnMergeLeave"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnPLPre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnPLPre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPLPre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnPLPost() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnPLPost = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPLPost"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnCLPre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnCLPre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCLPre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnCLPost() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnCLPost = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCLPost"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSLPre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSLPre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSLPre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSLPost() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSLPost = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSLPost"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnOLPre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnOLPre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnOLPre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnOLPost() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnOLPost = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnOLPost"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnExcWeeklyOffPH() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnExcWeeklyOffPH = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnExcWeeklyOffPH"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnExcWeeklyOffPHSetUp() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnExcWeeklyOffPHSetUp = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnExcWeeklyOffPHSetUp"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSLHalfMode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSLHalfMode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSLHalfMode"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnDisableHalfDayLeave() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnDisableHalfDayLeave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnDisableHalfDayLeave"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL1Pre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL1Pre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL1Pre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL2Pre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL2Pre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL2Pre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL3Pre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL3Pre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL3Pre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL4Pre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL4Pre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL4Pre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL5Pre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL5Pre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL5Pre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL1Post() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL1Post = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL1Post"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL2Post() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL2Post = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL2Post"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL3Post() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL3Post = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL3Post"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL4Post() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL4Post = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL4Post"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnL5Post() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnL5Post = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnL5Post"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnUserType() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnUserType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnUserType"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnNegBal() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnNegBal = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnNegBal"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnCOPlusAppType() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnCOPlusAppType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOPlusAppType"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnEditMode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnEditMode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnEditMode"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnCOAdjDaysSetting() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnCOAdjDaysSetting = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOAdjDaysSetting"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_PL() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_PL = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_PL"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_CL() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_CL = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_CL"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_SL() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_SL = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_SL"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_OL() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_OL = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_OL"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_L1() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_L1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_L1"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_L2() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_L2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_L2"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_L3() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_L3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_L3"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_L4() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_L4 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_L4"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_L5() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_L5 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_L5"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnApr_WStage() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnApr_WStage = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnApr_WStage"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnGUID() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnGUID = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnGUID"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnAppDocs() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnAppDocs = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAppDocs"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnUploadedFile() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnUploadedFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnUploadedFile"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSLAttachmentReqDays() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSLAttachmentReqDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSLAttachmentReqDays"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnCOMinusPre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnCOMinusPre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOMinusPre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnCOMinusPost() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnCOMinusPost = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCOMinusPost"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_COMinus() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_COMinus = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_COMinus"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnLWPPre() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnLWPPre = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLWPPre"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnLWPPost() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnLWPPost = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLWPPost"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnIgnoreWOPH_LWP() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnIgnoreWOPH_LWP = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnIgnoreWOPH_LWP"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnRestrictODforHalfDay() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnRestrictODforHalfDay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRestrictODforHalfDay"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnTeamMemberAsFirstLeaveAppr() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnTeamMemberAsFirstLeaveAppr = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnTeamMemberAsFirstLeaveAppr"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnLeaveType_TeamMemAs1stApr() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnLeaveType_TeamMemAs1stApr = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLeaveType_TeamMemAs1stApr"
        ctrl.Value = "N"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvPl() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvPl = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvPl"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvPlDays() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvPlDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvPlDays"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvCl() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvCl = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvCl"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvClDays() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvClDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvClDays"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvSl() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvSl = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvSl"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvSlDays() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvSlDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvSlDays"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvOl() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvOl = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvOl"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvOlDays() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvOlDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvOlDays"
        Return ctrl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSlvLwp() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSlvLwp = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSlvLwp"
        Return ctrl
    End Function

End Class
End Namespace
