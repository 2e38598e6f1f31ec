' Shows the signed-in employee's leave requests in a ListView fed by SqlDataSource1, whose query
' EmpLeaveApp sets from a filter passed in the "rp" query value. FillLeaveList must run before
' every bind: it rebuilds the attendance-type table and the EmpLeaveApp instance that
' ItemDataBound reads for each row. ItemDataBound styles and formats each row and looks up that
' row's attached document. The Selected handler stores the row count in a hidden field, and
' DataBound then reads that count to decide whether to hide the pager.
Imports System.Web.Profile
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Imports SpineCommon.GeneralFuncClass
Imports SpineCommon
Imports SpineAttendance
Imports HRLeave
Imports System.Data

Partial Class Leave_EmpLeaveList
    Inherits System.Web.UI.Page

    Protected WithEvents lblTopHeader As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblHeader As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnBack As Global.System.Web.UI.WebControls.HyperLink
    Protected WithEvents ListView1 As Global.System.Web.UI.WebControls.ListView
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents lblMsg As Global.System.Web.UI.WebControls.Label
    Protected WithEvents hdnReqestFilter As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdnTotalRecordCount As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdnUploadedFile As Global.System.Web.UI.WebControls.HiddenField

    ''' <summary>
    ''' Set in FillLeaveList and reused by ItemDataBound, which sets TransNo on it for each row
    ''' before loading that row's application.
    ''' </summary>
    Private obj As EmpLeaveApp
    ''' <summary>
    ''' Table 0 is searched by UserAttenType for each row: column 6 supplies the row's background
    ''' style and column 3 its tooltip.
    ''' </summary>
    Dim dsAttenTypeMaster As DataSet = Nothing
    Dim objDailyAttendance As DailyAttendance = Nothing

    ''' <summary>
    ''' Folder passed to GetDownloadURL when building the link to a row's uploaded document.
    ''' </summary>
    Dim Leave_DocPath As String = "/LeaveReq/"

    ''' <summary>
    ''' The decoded filter is stored in a hidden field only on the first request, so it survives
    ''' postbacks such as paging. The header shows it HTML-encoded.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            If Convert.ToString(Request("rp") & "") <> "" Then
                hdnReqestFilter.Value = DecodeData(Request("rp"))
            End If
            btnBack.NavigateUrl = Session("AppBaseUrl") & "/EmpReqHome.aspx?cl=" & EncodeData("leave")

            lblTopHeader.Text = "Leave "
            lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value & ""))
            FillLeaveList()
        End If
        ' Runs on every load, so any message set during binding gets the display class.
        If lblMsg.Text.Trim <> "" Then lblMsg.Attributes.Add("class", "DisMsg")
    End Sub

    ''' <summary>
    ''' Fills the type table and obj before DataBind because binding raises ItemDataBound at once.
    ''' Any exception leaves a generic message in place of the list.
    ''' </summary>
    Private Sub FillLeaveList()
        Try
            objDailyAttendance = New DailyAttendance(Session("Provider"))
            dsAttenTypeMaster = objDailyAttendance.FillAttenType(False)

            obj = New EmpLeaveApp

            obj.EmpCode = GetCurrentEmp()
            obj.GetEmpSql(SqlDataSource1, Convert.ToString(hdnReqestFilter.Value & ""), "---", "", True)
            ' Runs the select, which raises Selected (row count), then ItemDataBound for each row,
            ' then DataBound.
            ListView1.DataBind()
        Catch ex As Exception
            lblMsg.Text = "Unable to load leave details."
        End Try
    End Sub

    ''' <summary>
    ''' The helper objects are plain fields and are lost between requests, so paging rebuilds them
    ''' through FillLeaveList instead of calling DataBind alone.
    ''' </summary>
    Protected Sub ListView1_PagePropertiesChanged(sender As Object, e As EventArgs) Handles ListView1.PagePropertiesChanged
        FillLeaveList()
    End Sub

    Protected Sub ListView1_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.ListViewItemEventArgs) Handles ListView1.ItemDataBound
        ' DataItemIndex counts across the whole result, so rows 0, 2, 4… get the alternate class
        ' on every page.
        If e.Item.DataItemIndex Mod 2 = 0 Then
            Dim dvBox As HtmlControl = e.Item.FindControl("divBox")
            If Not IsNothing(dvBox) Then dvBox.Attributes.Add("class", "boxContent LeaveLstAlternateRow")
        End If

        Dim lblLeaveType As Label = e.Item.FindControl("lblLeaveType")
        Dim divLeaveType As HtmlControl = e.Item.FindControl("divLeaveType")
        If Not IsNothing(lblLeaveType) And Not IsNothing(divLeaveType) And Not IsNothing(dsAttenTypeMaster) Then
            If Not IsNothing(dsAttenTypeMaster.Tables(0)) Then
                ' The filter is set on the table's shared DefaultView and cleared below, so the
                ' next row starts from the full table.
                dsAttenTypeMaster.Tables(0).DefaultView.RowFilter = "UserAttenType = '" & lblLeaveType.Text & "'"
                If dsAttenTypeMaster.Tables(0).DefaultView.Count > 0 Then
                    divLeaveType.Style.Add("background", dsAttenTypeMaster.Tables(0).DefaultView(0)(6) & "")
                    divLeaveType.Attributes.Add("title", dsAttenTypeMaster.Tables(0).DefaultView(0)(3) & "")
                End If
                dsAttenTypeMaster.Tables(0).DefaultView.RowFilter = ""
            End If
        End If

        Dim lblDays As Label = e.Item.FindControl("lblDays")
        If Not IsNothing(lblDays) Then
            ' Whole values drop decimals and fractional ones keep one digit: "2" stays "2", "1.50"
            ' becomes "1.5", "2.00" becomes "2.0".
            If Not lblDays.Text.Contains(".") Then
                lblDays.Text = String.Format("{0:0}", Val(lblDays.Text & ""))
            Else
                lblDays.Text = String.Format("{0:0.0}", Val(lblDays.Text & ""))
            End If
        End If
        Dim lblFrom_Date As Label = e.Item.FindControl("lblFrom_Date")
        Dim lblTo_Date As Label = e.Item.FindControl("lblTo_Date")
        Dim lblFrom_Day As Label = e.Item.FindControl("lblFrom_Day")
        Dim lblTo_Day As Label = e.Item.FindControl("lblTo_Day")
        Dim lblTransNo As Label = e.Item.FindControl("lblTransNo")
        If Not IsNothing(lblFrom_Date) And Not IsNothing(lblFrom_Day) Then
            If lblFrom_Date.Text.Trim <> "" Then
                ' The reformatted text is parsed again by Convert.ToDateTime, so FormatDate's
                ' output has to be readable as a date. The weekday name is cut to three letters,
                ' e.g. "Wednesday" becomes "Wed".
                lblFrom_Date.Text = FormatDate(lblFrom_Date.Text, 6)
                lblFrom_Day.Text = Convert.ToDateTime(lblFrom_Date.Text).DayOfWeek.ToString & ""
                If lblFrom_Day.Text.Length > 3 Then lblFrom_Day.Text = lblFrom_Day.Text.Substring(0, 3)
            End If
        End If
        If Not IsNothing(lblTo_Date) And Not IsNothing(lblTo_Day) Then
            If lblTo_Date.Text.Trim <> "" Then
                lblTo_Date.Text = FormatDate(lblTo_Date.Text, 6)
                lblTo_Day.Text = Convert.ToDateTime(lblTo_Date.Text).DayOfWeek.ToString & ""
                If lblTo_Day.Text.Length > 3 Then lblTo_Day.Text = lblTo_Day.Text.Substring(0, 3)
            End If
        End If

        Dim lblStartType As Label = e.Item.FindControl("lblStartType")
        Dim lblLastType As Label = e.Item.FindControl("lblLastType")

        Dim hdnhalftype1 As HiddenField = e.Item.FindControl("hdnhalftype1")
        Dim hdnhalftype2 As HiddenField = e.Item.FindControl("hdnhalftype2")
        If Not IsNothing(hdnhalftype1) And Not IsNothing(lblStartType) Then
            ' A non-empty half-day value X is shown as "[X]". An empty value leaves the label's
            ' own text.
            If hdnhalftype1.Value <> "" Then lblStartType.Text = "[" & hdnhalftype1.Value & "]"
        End If
        If Not IsNothing(hdnhalftype2) And Not IsNothing(lblLastType) Then
            If hdnhalftype2.Value <> "" Then lblLastType.Text = "[" & hdnhalftype2.Value & "]"
        End If
        Dim lblSubAprName As Label = e.Item.FindControl("lblSubAprName")
        Dim lblSubAprCode As Label = e.Item.FindControl("lblSubAprCode")
        ' Name and code are shown together in bold. The code label is always hidden because its
        ' value already appears here.
        If Not IsNothing(lblSubAprName) And lblSubAprName.Text <> "" Then
            lblSubAprName.Text = "Substitute Appr. : <b>" & lblSubAprName.Text & " - " & lblSubAprCode.Text & "</b>"
        Else
            lblSubAprName.Visible = False
        End If
        lblSubAprCode.Visible = False

        Dim lblApprFeedback As Literal = e.Item.FindControl("lblApprFeedback")
        If Not IsNothing(lblApprFeedback) Then
            If lblApprFeedback.Text <> "" Then
                lblApprFeedback.Text = lblApprFeedback.Text
            End If
        End If

        Dim hdnTransNo As HiddenField = e.Item.FindControl("hdnTransNo")
        ' Each row triggers its own CallFill_LeaveApp load by transaction number to get the
        ' attached document name.
        obj.TransNo = hdnTransNo.Value

        Dim ErrMsg As String = ""
        ' hdnUploadedFile is shared by the page, so it is cleared for each row to keep a row
        ' without a document from showing the previous row's link.
        hdnUploadedFile.Value = ""
        If obj.CallFill_LeaveApp(ErrMsg) = True Then
            hdnUploadedFile.Value = obj.AppDocs & ""
        End If

        Dim lblAppDocs As Label = CType(e.Item.FindControl("lblAppDocs"), Label)
        Dim lnkEmpDoc As HyperLink = CType(e.Item.FindControl("lnkLeaveDoc"), HyperLink)

        If hdnUploadedFile.Value.Trim <> String.Empty Then
            lnkEmpDoc.Visible = True
            lblAppDocs.Visible = True

            lnkEmpDoc.Target = "_blank"
            lnkEmpDoc.Text = hdnUploadedFile.Value.Remove(0, ("Leave_" & obj.EmpTcode & "_$transno$_").Length)

            ' The link opens in a new window. Its URL comes from the stored file name under
            ' Leave_DocPath.
            lnkEmpDoc.NavigateUrl = GetDownloadURL(Leave_DocPath, hdnUploadedFile.Value, "", "~/", True)
            lnkEmpDoc.Text = "View Document"
        Else
            lnkEmpDoc.Visible = False
            lblAppDocs.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' With no rows, a message replaces the list. Otherwise a total of five or fewer rows, e.g. 4,
    ''' hides the pager. The total comes from Selected, which fires before this handler.
    ''' </summary>
    Protected Sub ListView1_DataBound(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DataBound
        If ListView1.Items.Count = 0 Then
            lblMsg.Text = "No details found."
        ElseIf Val(hdnTotalRecordCount.Value & "") <= 5 Then
            Dim divpager As HtmlControl = Nothing
            divpager = ListView1.FindControl("divPager")
            If Not IsNothing(divpager) Then divpager.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Set in PreInit because a page's theme can only be assigned before initialisation.
    ''' </summary>
    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        Page.Theme = General.MobileTheme
    End Sub

    Protected Sub SqlDataSource1_Selected(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.SqlDataSourceStatusEventArgs) Handles SqlDataSource1.Selected
        ' Stores the row count reported for the select so DataBound can read it later in the same
        ' bind.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows)
    End Sub
End Class
