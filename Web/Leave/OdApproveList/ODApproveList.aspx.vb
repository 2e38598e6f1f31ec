' Lists OD or CO+ applications for the current approver and lets them approve or reject the
' checked ones in one batch. Page_Load decodes the query string into hidden fields holding the
' request filter and the module, where an empty module means OD. Binding and saving read those
' fields on every postback, because the class fields are rebuilt on each request. FillLeaveList
' points SqlDataSource1 at the matching applications and binds ListView1, and ItemDataBound
' formats each row and adds employee details and, for CO+, swipe data. btnSave_Click walks the
' checked rows, checks the approver setup and locked days, saves the chosen status, then redirects
' back to the HOD home page.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports SpineAttendance.DailyAttendance
Imports SpineWorkFlow.WorkFlowRules
Imports HRLeave.EmpLeaveApp
Imports System.Web.UI.HtmlControls
Imports SpineCommon.GlobalFunctions
Imports System.Drawing

Partial Class Leave_OdApproveList
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Application record reused for every checked row in btnSave_Click; EmptyFill clears it before
    ''' each row is loaded.
    ''' </summary>
    Private obj As HRLeave.EmpLeaveApp = Nothing
    Dim objWorkflow As SpineWorkFlow.WorkFlowRules
    ''' <summary>
    ''' Created in FillLeaveList and read by ItemDataBound to fill photo, designation and
    ''' department; the CO+ branch of ItemDataBound also replaces it.
    ''' </summary>
    Dim objempinfo As SpineHREss.EmpInfo = Nothing
    Dim objDailyAttendance As SpineAttendance.DailyAttendance = Nothing
    Dim dsAttenTypeMaster As DataSet = Nothing
    Dim objUserSetup As HRUserSetup.PayslipUserSetUp
    ''' <summary>
    ''' Folder name passed to the General helpers to find employee photos and the default picture.
    ''' </summary>
    Dim OD_EmpPhotos As String = "/EmpPhotoes/"

    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        ' The theme can only be assigned in PreInit or earlier in the page life cycle.
        Page.Theme = General.MobileTheme
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Cleared on every request so a message from a previous postback does not linger.
            lblMsg.Text = ""
            If Not Page.IsPostBack Then
                ' The "rp" value is the encoded filter text; it is kept in a hidden field so
                ' postbacks and paging still see it. Appending "" turns a missing parameter into
                ' an empty string.
                If System.Convert.ToString(Request("rp") & "") <> "" Then
                    hdnReqestFilter.Value = General.DecodeData(Request("rp"))
                End If
                ' "od" maps to an empty module value and "coplus" maps to "CO+"; any other value
                ' leaves the hidden field as it was.
                If System.Convert.ToString(Request("mdl") & "") <> "" Then
                    If General.DecodeData(Request("mdl")) = "od" Then
                        hdnRequestForModule.Value = ""
                    ElseIf General.DecodeData(Request("mdl")) = "coplus" Then
                        hdnRequestForModule.Value = "CO+"
                    End If
                End If
                If System.Convert.ToString(hdnRequestForModule.Value & "") = "" Then
                    lblTopHeader.Text = "OD "
                    btnBack.NavigateUrl = Session("AppBaseUrl") & "/HodReqHome.aspx?cl=" & General.EncodeData("od")
                Else
                    lblTopHeader.Text = "CO+ "
                    btnBack.NavigateUrl = Session("AppBaseUrl") & "/HodReqHome.aspx?cl=" & General.EncodeData("coplus")
                End If
                lblHeader.Text = HttpUtility.HtmlEncode(System.Convert.ToString(hdnReqestFilter.Value & ""))
                ' Only the "Recent Applications" filter gets Approve/Reject choices; every other
                ' filter hides the edit panel, and ItemDataBound hides the row checkboxes to
                ' match.
                If System.Convert.ToString(hdnReqestFilter.Value & "") = "Recent Applications" Then
                    drpAppStatus.Items.Clear()
                    drpAppStatus.Items.Add(New ListItem("Approve", "A"))
                    drpAppStatus.Items.Add(New ListItem("Reject", "R"))
                    drpAppStatus.SelectedIndex = 0
                Else
                    pnlEdit.Visible = False
                End If
                ' Binding runs here only on the first load and again on paging; a save postback
                ' reads the items the ListView restores from view state.
                FillLeaveList()
                ' The web user setup decides whether a reason is expected; "Y" only adds an
                ' asterisk to the label here.
                objUserSetup = New HRUserSetup.PayslipUserSetUp(Session("Provider"))
                objUserSetup.WebUserSetup()
                hdnRemark.Value = objUserSetup.ApprReasonForApproveOrReject
                lblrmark.Text = "Remarks"
                If hdnRemark.Value = "Y" Then lblrmark.Text = "Remarks *"
            End If
        Catch ex As Exception
            lblErrMsg.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Sets the current employee on EmpLeaveApp, lets it configure SqlDataSource1 from the filter
    ''' and module values, then binds. objempinfo must exist before DataBind because ItemDataBound
    ''' reads it. Exceptions are swallowed, so a failure leaves the list unbound with no message.
    ''' </summary>
    Private Sub FillLeaveList()
        Try
            objDailyAttendance = New SpineAttendance.DailyAttendance(Session("Provider"))
            dsAttenTypeMaster = objDailyAttendance.FillAttenType(False)
            obj = New HRLeave.EmpLeaveApp()
            obj.EmpCode = General.GetCurrentEmp()
            obj.GetAdminSqlNew(SqlDataSource1, System.Convert.ToString(hdnReqestFilter.Value & ""), 0, "O", System.Convert.ToString(hdnRequestForModule.Value & ""), "", "")
            objempinfo = New SpineHREss.EmpInfo(Session("Provider"))
            Me.ListView1.DataBind()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Processes checked rows in list order and stops at the first failure; rows saved before that
    ''' point stay saved. The page redirects only when at least one save succeeded and no failure
    ''' ended the loop. If every checked row is skipped (no transaction number, load fails, or the
    ''' number is 0), no message is shown.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim CheckBox As Web.UI.WebControls.CheckBox
            Dim Counter As Integer = 0
            Dim errMessage As String = ""
            Dim Exist_errMessage As String = ""
            Dim ListSize As Integer = 0
            Dim isItemSelected As Boolean = False
            Dim isSaved As Boolean = False
            objDailyAttendance = New SpineAttendance.DailyAttendance(Session("Provider"))
            ' Last index of the list; with no items it is -1, the loop does not run, and the
            ' "select a record" message appears.
            ListSize = ListView1.Items.Count - 1
            obj = New HRLeave.EmpLeaveApp()
            For Counter = 0 To ListSize
                CheckBox = CType(ListView1.Items(Counter).FindControl("chkItem"), Web.UI.WebControls.CheckBox)
                If Not IsNothing(CheckBox) Then
                    If CheckBox.Checked Then
                        isItemSelected = True
                        ' Clears the previous row's values so they cannot carry into this
                        ' application.
                        EmptyFill(obj)
                        Dim lblEmpCode As Label = CType(ListView1.Items(Counter).FindControl("lblEmp_Code"), Label)
                        Dim lblEmpName As Label = CType(ListView1.Items(Counter).FindControl("lblEmp_Name"), Label)
                        Dim hdnTransNo As HiddenField = CType(ListView1.Items(Counter).FindControl("hdnTransNo"), HiddenField)
                        If Not IsNothing(hdnTransNo) Then
                            ' Val returns 0 for a blank or non-numeric value, and such rows are
                            ' skipped by the check further down.
                            obj.transNo = Val(hdnTransNo.Value.Trim & "")
                            If obj.CallFill_LeaveApp(Exist_errMessage) = True Then
                                objWorkflow = New SpineWorkFlow.WorkFlowRules(Session("Provider"))
                                Dim MaxStage As Integer
                                ' A maximum stage of 0 or a failed approver check stops the whole
                                ' batch. Or evaluates both sides, so the approver check runs even
                                ' when MaxStage is 0.
                                MaxStage = objWorkflow.GetMaxStage(1, obj.transNo)
                                If MaxStage = 0 Or objWorkflow.ValidateApplicationApproverCheck(obj.EmpCode, 1, MaxStage) = False Then
                                    lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", obj.EmpName).Replace("#EmployeeCode", obj.EmpTcode)
                                    isSaved = False
                                    Exit For
                                End If
                                If Val(obj.transNo & "") <> 0 Then
                                    ' Locked days block only approvals; a reject on a locked range
                                    ' still proceeds. Because And does not short-circuit,
                                    ' chkIsDayLock is called in both cases.
                                    If objDailyAttendance.chkIsDayLock(obj.EmpCode, obj.LeaveFromDate, obj.LeaveToDate) And drpAppStatus.SelectedValue = "A" Then
                                        lblErrMsg.Text = "* Can not approve " & IIf(hdnRequestForModule.Value = "", "OD", "CO+") & " request as selected date is locked by admin. [" & obj.EmpTcode & " - " & System.Convert.ToString(obj.transNo) & "]"
                                        isSaved = False
                                        Exit For
                                    End If
                                    obj.IsEditable = "Y"
                                    obj.AppStatus = drpAppStatus.SelectedValue
                                    ' The trimmed remark is cut to 255 characters; for example, a
                                    ' 300-character remark keeps its first 255.
                                    If txtRemark.Text.Trim.Length > 255 Then
                                        obj.AdminFeedback = txtRemark.Text.Trim.Substring(0, 255)
                                    Else
                                        obj.AdminFeedback = txtRemark.Text.Trim
                                    End If
                                    ' Both the final and the actual approver are recorded as the
                                    ' logged-in employee, with today's date.
                                    obj.ApprovedDate = Date.Now.Date
                                    obj.FinalApproverEmpCode = General.GetCurrentEmp()
                                    obj.ActualApproverCode = General.GetCurrentEmp()
                                    ' A failed save ends the batch; the message returned by
                                    ' SaveFill replaces the generic text when present.
                                    If obj.SaveFill(False, errMessage, False, False) = False Then
                                        lblMsg.Text = "Record not saved"
                                        If errMessage <> "" Then
                                            lblMsg.Text = errMessage
                                        End If
                                        isSaved = False
                                        Exit For
                                    End If
                                    isSaved = True
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            If isItemSelected = False Then
                lblMsg.Text = "* Please select a record"
            ElseIf isSaved = True Then
                If System.Convert.ToString(hdnRequestForModule.Value & "") = "CO+" Then
                    ' Passing False does not end the response, so the redirect does not raise a
                    ' thread abort into the Catch below.
                    Response.Redirect("~/HodReqHome.aspx?cl=" & General.EncodeData("coplus"), False)
                Else
                    Response.Redirect("~/HodReqHome.aspx?cl=" & General.EncodeData("od") & "", False)
                End If
            ElseIf isSaved = False Then
            End If
        Catch ex As Exception
            Dim msg As String = ex.Message
            lblErrMsg.Text = msg
        End Try
    End Sub
    ''' <summary>
    ''' Resets every field of the passed application object; any exception from the reset is
    ''' ignored.
    ''' </summary>
    Private Sub EmptyFill(ByRef objClear As HRLeave.EmpLeaveApp)
        Try
            objClear.ResetFields()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Formats one bound row; everything is inside one Try with an empty Catch, so an error leaves
    ''' the rest of that row as bound.
    ''' </summary>
    Protected Sub ListView1_ItemDataBound(sender As Object, e As ListViewItemEventArgs) Handles ListView1.ItemDataBound
        Try
            Dim ToDate As Label = CType(e.Item.FindControl("lblFrom_Date"), Label)
            Dim lToDate As Label = CType(e.Item.FindControl("lblTo_Date"), Label)
            Dim dFrmDay As Label = CType(e.Item.FindControl("lblFrom_Day"), Label)
            Dim dToDay As Label = CType(e.Item.FindControl("lblTo_Day"), Label)
            Dim lblApplyDate As Label = CType(e.Item.FindControl("lblApply_Date"), Label)
            Dim lblTransNo As Label = CType(e.Item.FindControl("lblTransNo"), Label)

            ' Rows with an even DataItemIndex (0, 2, 4, …) get the alternate-row class for the
            ' current module.
            If e.Item.DataItemIndex Mod 2 = 0 Then
                Dim div As HtmlControls.HtmlControl = CType(e.Item.FindControl("divBox"), HtmlControls.HtmlControl)
                If Not (IsNothing(div)) Then
                    If System.Convert.ToString(hdnRequestForModule.Value & "") = "CO+" Then
                        div.Attributes.Add("class", "boxContent COLstAlternateRow")
                    Else
                        div.Attributes.Add("class", "boxContent ODLstAlternateRow")
                    End If
                End If
            End If
            If Not IsNothing(lblApplyDate) Then
                If lblApplyDate.Text.Trim <> "" Then
                    ' Dates are rewritten with FormatDate style 6 before display.
                    lblApplyDate.Text = SpineCommon.GlobalFunctions.FormatDate(lblApplyDate.Text, 6)
                End If
            End If

            If Not IsNothing(ToDate) And Not IsNothing(dFrmDay) Then
                If ToDate.Text.Trim <> "" Then
                    ToDate.Text = SpineCommon.GlobalFunctions.FormatDate(ToDate.Text, 6)
                    ' The day name comes from parsing the formatted text back with
                    ' Convert.ToDateTime, so style 6 must be parseable in the current culture;
                    ' Wednesday becomes "Wed".
                    dFrmDay.Text = System.Convert.ToDateTime(ToDate.Text).DayOfWeek.ToString & ""
                    If dFrmDay.Text.Length > 3 Then
                        dFrmDay.Text = dFrmDay.Text.Substring(0, 3)
                    End If
                End If
            End If
            If Not IsNothing(lToDate) And Not IsNothing(dToDay) Then
                If lToDate.Text.Trim <> "" Then
                    lToDate.Text = SpineCommon.GlobalFunctions.FormatDate(lToDate.Text, 6)
                    dToDay.Text = System.Convert.ToDateTime(lToDate.Text).DayOfWeek.ToString & ""
                    If dToDay.Text.Length > 3 Then
                        dToDay.Text = dToDay.Text.Substring(0, 3)
                    End If
                End If
            End If
            ' The swipe button is hidden by default and shown only for CO+ rows that have swipe
            ' rows.
            Dim btnView As LinkButton = TryCast(e.Item.FindControl("btnView"), LinkButton)
            btnView.Visible = False
            ' For CO+, the employee's daily in/out report over the applied range is bound into the
            ' row's hidden gvDetails grid, which ItemCommand shows or hides.
            If System.Convert.ToString(hdnRequestForModule.Value & "") = "CO+" Then
                Dim FromDate As String
                Dim ToDate_Main As String
                Dim EmpTCode As String
                Dim lblEmpCode As Label = CType(e.Item.FindControl("lblEmp_Code"), Label)
                If Not IsNothing(ToDate) And Not IsNothing(dFrmDay) And Not IsNothing(lToDate) And Not IsNothing(dToDay) Then
                    If lToDate.Text.Trim <> "" Then
                        FromDate = SpineCommon.GlobalFunctions.FormatDate(ToDate.Text, 6)
                        ToDate_Main = SpineCommon.GlobalFunctions.FormatDate(lToDate.Text, 6)
                        objempinfo = New SpineHREss.EmpInfo("" & Session("Provider") & "")
                        ' Converts the employee code from the row into the code that
                        ' DailyInOutReport expects as an Int32.
                        EmpTCode = objempinfo.GetEmpCode("" & lblEmpCode.Text & "", "")
                        Dim gv As GridView = TryCast(e.Item.FindControl("gvDetails"), GridView)
                        Dim objDaily As SpineAttendance.DailyAttendance = New SpineAttendance.DailyAttendance("" & Session("Provider") & "")

                        ' SqlDataSource2 is shared by all rows, so it is reconfigured and selected
                        ' immediately for each row before the next row changes it.
                        objDaily.DailyInOutReport(SqlDataSource2, Convert.ToInt32(EmpTCode), Convert.ToDateTime(FromDate), Convert.ToDateTime(ToDate_Main), False, False)
                        Dim dvDetails As DataView = SqlDataSource2.Select(New DataSourceSelectArguments()), DT As DataTable
                        DT = dvDetails.ToTable
                        gv.DataSource = DT
                        gv.DataBind()
                        ' The grid starts hidden until "Show Swipe" is clicked.
                        gv.Visible = False
                        btnView.ForeColor = Drawing.Color.Green
                        If DT.Rows.Count > 0 Then
                            btnView.Visible = True
                        End If
                    End If
                End If
            End If
            Dim lbl_AttenStartType As Label = CType(e.Item.FindControl("lblStartType"), Label)
            Dim lbl_AttenEndType As Label = CType(e.Item.FindControl("lblLastType"), Label)
            Dim hdn_LvType1 As HiddenField = CType(e.Item.FindControl("hdntype1"), HiddenField)
            Dim hdn_LvHalfType1 As HiddenField = CType(e.Item.FindControl("hdnhalftype1"), HiddenField)
            Dim hdn_LvType2 As HiddenField = CType(e.Item.FindControl("hdntype2"), HiddenField)
            Dim hdn_LvHalfType2 As HiddenField = CType(e.Item.FindControl("hdnhalftype2"), HiddenField)
            If Not IsNothing(hdn_LvType1) And Not IsNothing(hdn_LvHalfType1) And Not IsNothing(lbl_AttenStartType) Then
                ' For a half-day start ("H"), the half type is shown in brackets next to the start
                ' date; the end date below follows the same rule.
                If hdn_LvType1.Value = "H" Then
                    lbl_AttenStartType.Text = "[" & hdn_LvHalfType1.Value & "]"
                End If
            End If
            If Not IsNothing(hdn_LvType2) And Not IsNothing(hdn_LvHalfType2) And Not IsNothing(lbl_AttenEndType) Then
                If hdn_LvType2.Value = "H" Then
                    lbl_AttenEndType.Text = "[" & hdn_LvHalfType2.Value & "]"
                End If
            End If
            Dim lblDays As Label = CType(e.Item.FindControl("lblDays"), Label)
            If Not IsNothing(lblDays) Then
                ' Whole values lose decimals and others keep one; for example, "2" stays "2",
                ' "1.50" becomes "1.5", and "2.00" becomes "2.0".
                If (lblDays.Text.Contains(".") = False) Then
                    lblDays.Text = String.Format("{0:0}", Val(lblDays.Text & ""))
                Else
                    lblDays.Text = String.Format("{0:0.0}", Val(lblDays.Text & ""))
                End If
            End If
            Dim chkItem As Web.UI.WebControls.CheckBox = CType(e.Item.FindControl("chkItem"), Web.UI.WebControls.CheckBox)
            If Not IsNothing(chkItem) Then
                ' Checkboxes appear only for "Recent Applications", matching the edit panel shown
                ' in Page_Load.
                If System.Convert.ToString(hdnReqestFilter.Value & "") <> "Recent Applications" Then
                    chkItem.Visible = False
                End If
            End If
            Dim hdnEmpId As HiddenField = CType(e.Item.FindControl("hdnEmpid"), HiddenField)
            If Not IsNothing(hdnEmpId) Then
                If Not IsNothing(objempinfo) Then
                    Dim imgempPhoto As HtmlControls.HtmlControl = CType(e.Item.FindControl("imgEmpPhoto"), HtmlControls.HtmlControl)
                    Dim lblDesig As Label = CType(e.Item.FindControl("lblDesigName"), Label)
                    Dim lblDept As Label = CType(e.Item.FindControl("lbldept"), Label)
                    If Not IsNothing(imgempPhoto) And Not IsNothing(lblDesig) And Not IsNothing(lblDept) Then
                        ' Loads the employee by hdnEmpid; the stored photo is used only when its
                        ' name is non-empty and the file exists, otherwise EmpPhoto.jpg is shown.
                        objempinfo.CallFill_EmpInfo(Val(hdnEmpId.Value & ""))
                        If objempinfo.Photo.Trim <> "" And General.CheckFileExists(General.GetUserDataPath(OD_EmpPhotos, objempinfo.Photo)) Then
                            imgempPhoto.Attributes.Add("src", General.GetImagePath(OD_EmpPhotos, objempinfo.Photo, "~/"))
                        Else
                            imgempPhoto.Attributes.Add("src", General.GetImagePath(OD_EmpPhotos, "EmpPhoto.jpg", "~/"))
                        End If
                        lblDesig.Text = objempinfo.DesigName
                        lblDept.Text = objempinfo.Dept
                    End If
                End If
            End If

            If e.Item.DataItemIndex Mod 2 = 0 Then
                Dim div As HtmlControls.HtmlControl = CType(e.Item.FindControl("divBox"), HtmlControls.HtmlControl)
                If Not (IsNothing(div)) Then
                    If System.Convert.ToString(hdnRequestForModule.Value & "") = "CO+" Then
                        div.Attributes.Add("class", "boxContent COLstAlternateRow")
                    Else
                        div.Attributes.Add("class", "boxContent ODLstAlternateRow")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A page change rebinds from scratch through FillLeaveList so the new page's items are loaded.
    ''' </summary>
    Protected Sub ListView1_PagePropertiesChanged(sender As Object, e As EventArgs) Handles ListView1.PagePropertiesChanged

        FillLeaveList()
    End Sub
    ''' <summary>
    ''' An empty result shows "No details found."; otherwise the pager is hidden when the total is 5
    ''' or less, for example 4 records give one page with no pager.
    ''' </summary>
    Protected Sub ListView1_DataBound(sender As Object, e As EventArgs) Handles ListView1.DataBound
        If Me.ListView1.Items.Count = 0 Then
            lblMsg.Text = "No details found."
        Else
            If Val(hdnTotalRecordCount.Value & "") <= 5 Then
                Dim div1 As HtmlControls.HtmlControl = Nothing
                div1 = CType(ListView1.FindControl("divPager"), HtmlControls.HtmlControl)
                If Not (IsNothing(div1)) Then
                    div1.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs during the select inside DataBind, before DataBound, so DataBound sees this request's
    ''' total row count.
    ''' </summary>
    Protected Sub SqlDataSource1_Selected(sender As Object, e As SqlDataSourceStatusEventArgs) Handles SqlDataSource1.Selected
        hdnTotalRecordCount.Value = System.Convert.ToString(e.AffectedRows)
    End Sub
    ''' <summary>
    ''' The button text holds the toggle state: "Show Swipe" reveals the row's grid and switches to
    ''' "Hide Swipe", and any other text hides the grid again.
    ''' </summary>
    Protected Sub ListView1_ItemCommand(sender As Object, e As ListViewCommandEventArgs) Handles ListView1.ItemCommand
        If String.Equals(e.CommandName, "ViewGrid") Then
            Dim item As ListViewDataItem
            item = DirectCast(e.Item, ListViewDataItem)

            Dim gv As GridView = TryCast(e.Item.FindControl("gvDetails"), GridView)
            Dim btnView As LinkButton = TryCast(e.Item.FindControl("btnView"), LinkButton)

            If btnView.Text = "Show Swipe" Then
                gv.Visible = True
                btnView.Text = "Hide Swipe"
            Else
                gv.Visible = False
                btnView.Text = "Show Swipe"
            End If

        End If
    End Sub
End Class
