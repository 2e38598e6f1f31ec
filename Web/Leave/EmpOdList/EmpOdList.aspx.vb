' Lists the signed-in employee's OD or CO+ requests in a paged ListView, picking the module and an
' optional filter from encoded query values on first load. Page_Load stores both in hidden fields,
' sets the header and back link, then calls FillLeaveList. FillLeaveList hands SqlDataSource1 to
' EmpLeaveApp.GetEmpSql and binds ListView1. During that bind, SqlDataSource1_Selected saves the
' row count, ItemDataBound formats each row, and DataBound uses the saved count to show an empty
' message or hide the pager. Paging rebinds from the same hidden fields, so they must hold the
' module and filter across postbacks.
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports HRLeave
Imports SpineAttendance

Partial Class Leave_EmpOdList
    Inherits System.Web.UI.Page
    Private obj As EmpLeaveApp
    Dim dsAttenTypeMaster As DataSet = Nothing
    Dim objDailyAttendance As DailyAttendance = Nothing

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then

            ' Appending an empty string turns a missing key into "", so decoding runs only when
            ' the parameter is present.
            If Convert.ToString(Request("rp") & "") <> "" Then
                hdnReqestFilter.Value = General.DecodeData(Request("rp"))
            End If
            If Convert.ToString(Request("mdl") & "") <> "" Then
                ' "od" maps to an empty module value and "coplus" to "CO+". Any other value leaves
                ' the field empty, so the page falls back to OD.
                If General.DecodeData(Request("mdl")) = "od" Then
                    hdnRequestForModule.Value = ""
                Else
                    If General.DecodeData(Request("mdl")) = "coplus" Then
                        hdnRequestForModule.Value = "CO+"
                    End If
                End If

            End If

            ' An empty module value means OD everywhere on this page: header, back link and row
            ' colours all test for it.
            If Convert.ToString(hdnRequestForModule.Value & "") = "" Then
                lblTopHeader.Text = "OD "
                btnBack.NavigateUrl = Session("AppBaseUrl") & "/EmpReqHome.aspx?cl=" & General.EncodeData("od")
            Else
                lblTopHeader.Text = "CO+ "
                btnBack.NavigateUrl = Session("AppBaseUrl") & "/EmpReqHome.aspx?cl=" & General.EncodeData("coplus")
            End If


            ' The filter comes from the query string, so it is HTML-encoded before it is shown as
            ' header text.
            lblHeader.Text = Server.HtmlEncode(Convert.ToString(hdnReqestFilter.Value & ""))

            FillLeaveList()
        End If

        ' This styles a message already set during Load, such as the one FillLeaveList sets when
        ' binding fails on first load.
        If lblMsg.Text.Trim <> "" Then
            lblMsg.Attributes.Add("class", "DisMsg")
        End If
    End Sub

    Private Sub FillLeaveList()

        Try
            ' Attendance types are loaded with the provider held in session.
            objDailyAttendance = New DailyAttendance(Session("Provider"))
            dsAttenTypeMaster = objDailyAttendance.FillAttenType(0)

            obj = New EmpLeaveApp()
            obj.EmpCode = General.GetCurrentEmp()
            ' The filter, the fixed "O" argument and the module value are passed with
            ' SqlDataSource1, which ListView1 reads when it binds on the next line.
            obj.GetEmpSql(SqlDataSource1, Convert.ToString(hdnReqestFilter.Value & ""),
                          "O", Convert.ToString(hdnRequestForModule.Value & ""), False)
            ' Binding raises SqlDataSource1_Selected, then ItemDataBound for each row, then
            ' DataBound.
            ListView1.DataBind()
        Catch ex As Exception
            ' Any failure in loading or binding shows the same generic message instead of the
            ' list.
            lblMsg.Text = "Unable to load details. Please try again."
            lblMsg.Attributes.Add("class", "DisMsg")
        End Try

    End Sub

    Protected Sub ListView1_PagePropertiesChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.PagePropertiesChanged
        ' The data source is set up in code, so a page change must configure it again from the
        ' hidden fields before rebinding.
        FillLeaveList()
    End Sub

    Protected Sub ListView1_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.ListViewItemEventArgs) Handles ListView1.ItemDataBound
        Dim divCtr As System.Web.UI.HtmlControls.HtmlControl
        Dim lblDays As Label
        Dim lblFrom_Date As Label
        Dim lblFrom_Day As Label
        Dim lblTo_Date As Label
        Dim lblTo_Day As Label
        Dim lblStartType As Label
        Dim lblLastType As Label
        Dim hdnhalftype1 As HiddenField
        Dim hdnhalftype2 As HiddenField
        Dim divLeaveType As HtmlControl
        Dim lblTransNo As Label
        Dim lblApprFeedback As Literal


        ' DataItemIndex counts across the whole result, so rows 0, 2, 4 and so on get the
        ' alternate class and the striping carries across pages.
        If e.Item.DataItemIndex Mod 2 = 0 Then
            divCtr = DirectCast(e.Item.FindControl("divBox"), System.Web.UI.HtmlControls.HtmlControl)
            If Not IsNothing(divCtr) Then
                If hdnRequestForModule.Value = "CO+" Then
                    divCtr.Attributes.Add("class", "boxContent COLstAlternateRow")
                Else
                    divCtr.Attributes.Add("class", "boxContent ODLstAlternateRow")
                End If
            End If
        End If

        divLeaveType = DirectCast(e.Item.FindControl("divLeaveType"), System.Web.UI.HtmlControls.HtmlControl)
        If Not IsNothing(divLeaveType) Then
            If Convert.ToString(hdnRequestForModule.Value & "") = "" Then
                divLeaveType.Attributes.Add("class", "leaveBlockOne iconMenuGreenColor")
            Else
                divLeaveType.Attributes.Add("class", "leaveBlockOne iconMenuLavColor")
            End If
        End If


        lblDays = DirectCast(e.Item.FindControl("lblDays"), Label)
        If Not IsNothing(lblDays) Then
            ' Whole numbers show without decimals and others with one place. For example, "2"
            ' gives "2" and "1.50" gives "1.5". Val turns non-numeric text into 0, which shows as
            ' "0".
            If lblDays.Text.Contains(".") = False Then
                lblDays.Text = String.Format("{0:0}", Val(lblDays.Text & ""))
            Else
                lblDays.Text = String.Format("{0:0.0}", Val(lblDays.Text & ""))
            End If

        End If

        lblFrom_Date = DirectCast(e.Item.FindControl("lblFrom_Date"), Label)
        lblFrom_Day = DirectCast(e.Item.FindControl("lblFrom_Day"), Label)

        lblTo_Date = DirectCast(e.Item.FindControl("lblTo_Date"), Label)
        lblTo_Day = DirectCast(e.Item.FindControl("lblTo_Day"), Label)
        lblTransNo = DirectCast(e.Item.FindControl("lblTransNo"), Label)
        If Not IsNothing(lblFrom_Date) And Not IsNothing(lblFrom_Day) Then
            If lblFrom_Date.Text.Trim <> "" Then
                ' The formatted date is parsed again with Convert.ToDateTime, so FormatDate's
                ' output must be parseable in the current culture. The English weekday name is
                ' then cut to three letters, so "Wednesday" becomes "Wed".
                lblFrom_Date.Text = SpineCommon.GlobalFunctions.FormatDate(lblFrom_Date.Text, 6)
                lblFrom_Day.Text = Convert.ToString((Convert.ToDateTime(lblFrom_Date.Text).DayOfWeek.ToString()) & "")
                If lblFrom_Day.Text.Length > 3 Then
                    lblFrom_Day.Text = lblFrom_Day.Text.Substring(0, 3)
                End If
            End If
        End If

        If Not IsNothing(lblTo_Date) And Not IsNothing(lblTo_Day) Then
            If lblTo_Date.Text.Trim <> "" Then
                lblTo_Date.Text = SpineCommon.GlobalFunctions.FormatDate(lblTo_Date.Text, 6)
                lblTo_Day.Text = Convert.ToString((Convert.ToDateTime(lblTo_Date.Text).DayOfWeek.ToString()) & "")
                If lblTo_Day.Text.Length > 3 Then
                    lblTo_Day.Text = lblTo_Day.Text.Substring(0, 3)
                End If
            End If
        End If

        lblStartType = DirectCast(e.Item.FindControl("lblStartType"), Label)
        lblLastType = DirectCast(e.Item.FindControl("lblLastType"), Label)
        hdnhalftype1 = DirectCast(e.Item.FindControl("hdnhalftype1"), HiddenField)
        hdnhalftype2 = DirectCast(e.Item.FindControl("hdnhalftype2"), HiddenField)
        If Not IsNothing(hdnhalftype1) And Not IsNothing(lblStartType) Then
            If hdnhalftype1.Value <> "" Then
                ' A half-day value such as "X" is shown as "[X]". An empty value leaves the label
                ' as bound.
                lblStartType.Text = "[" & hdnhalftype1.Value & "]"
            End If
        End If

        If Not IsNothing(hdnhalftype2) And Not IsNothing(lblLastType) Then
            If hdnhalftype2.Value <> "" Then
                lblLastType.Text = "[" & hdnhalftype2.Value & "]"
            End If
        End If

        lblApprFeedback = DirectCast(e.Item.FindControl("lblApprFeedback"), Literal)
        If Not IsNothing(lblApprFeedback) Then
            If lblApprFeedback.Text <> "" Then

                lblApprFeedback.Text = lblApprFeedback.Text

            End If
        End If


    End Sub

    Protected Sub ListView1_DataBound(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.DataBound

        ' Zero items means nothing matched, so the empty message is shown and the pager check is
        ' skipped.
        If ListView1.Items.Count = 0 Then
            lblMsg.Text = "No details found."
        Else
            ' The count comes from SqlDataSource1_Selected in the same bind. At five or fewer rows
            ' the pager is hidden, and an empty or non-numeric value counts as 0.
            If Val(hdnTotalRecordCount.Value & "") <= 5 Then
                Dim divPagerDiv As HtmlControl = Nothing
                divPagerDiv = DirectCast(ListView1.FindControl("divPager"), HtmlControl)
                If Not IsNothing(divPagerDiv) Then
                    divPagerDiv.Visible = False
                End If
            End If
        End If

    End Sub

    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        ' The theme can only be set in PreInit, because ASP.NET rejects changes to it after that
        ' stage.
        Me.Page.Theme = General.MobileTheme
    End Sub

    ''' <summary>
    ''' Selected fires before ListView1's DataBound, so the stored count is ready when DataBound
    ''' reads it.
    ''' </summary>
    Protected Sub SqlDataSource1_Selected(ByVal sender As Object, ByVal e As SqlDataSourceStatusEventArgs) Handles SqlDataSource1.Selected
        'set it to hidden field then take it to totalrecordcount when listView1_databound event
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows)
    End Sub
End Class
