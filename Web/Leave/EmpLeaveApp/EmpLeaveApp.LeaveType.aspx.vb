' Backs the leave, outdoor duty and CO+ form with handlers, helpers and static page methods called
' from client script. SetLeaveType puts the day count into the amount box of the type selected in
' dpLeaveType and recomputes each closing label as available minus entered. GetUserLeaveType fills
' dpUDLeaveType from attendance types kept in ViewState. FillLeavePeriod fills ddlCalYear with
' period texts, which GetLeavePeriodDate parses back into the from and to hidden fields. The web
' methods compare the passed employee code with the current employee and return an empty result
' when they differ.
Imports SpineAttendance
Imports SpineCommon
Imports System.Data.SqlClient
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class EmpLeaveApp
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Val reads only a leading number, so "2.5x" becomes 2.5 and text with no leading number
    ''' becomes 0. The closing label is computed from the raw text, and the box is then rewritten
    ''' with the same parsed value, so the two always agree.
    ''' </summary>
    Protected Sub txtMyLeave_TextChanged(sender As Object, e As EventArgs) Handles txtMyLeave.TextChanged
        lblCloseMyLeave.Text = Convert.ToString(Val(lblAvlbMyLeave.Text) - Val(txtMyLeave.Text))
        txtMyLeave.Text = Val(txtMyLeave.Text).ToString()
    End Sub

    ''' <summary>
    ''' A theme can only be assigned in PreInit; ASP.NET throws if Page.Theme is set any later.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        Page.Theme = General.MobileTheme
    End Sub

    ''' <summary>
    ''' Nothing changes unless both dates are present and valid. VB And does not short-circuit, so
    ''' ValidateDate runs even on an empty box, but CDate is only reached after all four tests pass.
    ''' </summary>
    Private Sub EnableDisableControl()
        If txtToDate.Text <> "" And GlobalFunctions.ValidateDate(txtToDate.Text) = True And txtFromDate.Text <> "" And GlobalFunctions.ValidateDate(txtFromDate.Text) = True Then
            If CDate(txtToDate.Text) > CDate(txtFromDate.Text) Then
                ' The second-day row is touched only for a range longer than one day, so on a
                ' single-day range dpType2 keeps its state. A "Full" second day disables both its
                ' type list and its half list.
                If dpType2.Value <> "Full" Then
                    dpType2.Disabled = False
                    dpHalfType2.Enabled = True
                Else
                    dpType2.Disabled = True
                    dpHalfType2.Enabled = False
                End If
            End If
            ' A full first day forces the half to First, so a stale Second is never kept for a
            ' full day.
            If dpType1.Value <> "Full" Then
                dpType1.Disabled = False
                dpHalfType1.Enabled = True
            Else
                dpHalfType1.Text = "First"
                dpHalfType1.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' This runs only while dpLeaveType is visible, which Page_Load turns off when WebLeaveTypeApp
    ''' is 0 for leave. Every amount box is zeroed and disabled first, and then only the box
    ''' matching the type code is enabled and given lblDays. A code outside the list, such as CO+ or
    ''' the blank outdoor duty item, leaves every per-type box at 0.
    ''' </summary>
    Private Sub SetLeaveType()
        If dpLeaveType.Visible = True Then
            txtMyLeave.Text = "0"
            txtPL.Text = "0"
            txtCL.Text = "0"
            txtSL.Text = "0"
            txtOL.Text = "0"
            txtLWP.Text = "0"
            txtCO.Text = "0"

            txtL1.Text = "0"
            txtL2.Text = "0"
            txtL3.Text = "0"
            txtL4.Text = "0"
            txtL5.Text = "0"


            txtPL.Enabled = False
            txtCL.Enabled = False
            txtSL.Enabled = False
            txtOL.Enabled = False
            txtLWP.Enabled = False
            txtCO.Enabled = False

            txtL1.Enabled = False
            txtL2.Enabled = False
            txtL3.Enabled = False
            txtL4.Enabled = False
            txtL5.Enabled = False

            txtMyLeave.Enabled = True
            txtMyLeave.Text = lblDays.Value
            If dpLeaveType.Text = "PL" Then
                txtPL.Enabled = True
                txtPL.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "CL" Then
                txtCL.Enabled = True
                txtCL.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "SL" Then
                txtSL.Enabled = True
                txtSL.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "OL" Then
                txtOL.Enabled = True
                txtOL.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "LWP" Then
                txtLWP.Enabled = True
                txtLWP.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "CO" Then
                txtCO.Enabled = True
                txtCO.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "L1" Then
                txtL1.Enabled = True
                txtL1.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "L2" Then
                txtL2.Enabled = True
                txtL2.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "L3" Then
                txtL3.Enabled = True
                txtL3.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "L4" Then
                txtL4.Enabled = True
                txtL4.Text = lblDays.Value
            ElseIf dpLeaveType.Text = "L5" Then
                txtL5.Enabled = True
                txtL5.Text = lblDays.Value
            End If
            ' Closing is available minus entered. For example, PL available 10 with 2.5 days
            ' entered gives 7.5. The "Oth" labels pair with the OL box.
            lblCloseMyLeave.Text = Convert.ToString(Val(lblAvlbMyLeave.Text) - Val(txtMyLeave.Text))
            lblClosePL.Text = Convert.ToString(Val(lblAvlbPL.Text) - Val(txtPL.Text))
            lblCloseSL.Text = Convert.ToString(Val(lblAvlbSL.Text) - Val(txtSL.Text))
            lblCloseCL.Text = Convert.ToString(Val(lblAvlbCL.Text) - Val(txtCL.Text))
            lblCloseOth.Text = Convert.ToString(Val(lblAvlbOth.Text) - Val(txtOL.Text))
            lblCloseCO.Text = Convert.ToString(Val(lblAvlbCO.Text) - Val(txtCO.Text))
            lblCloseL1.Text = Convert.ToString(Val(lblAvlbL1.Text) - Val(txtL1.Text))
            lblCloseL2.Text = Convert.ToString(Val(lblAvlbL2.Text) - Val(txtL2.Text))
            lblCloseL3.Text = Convert.ToString(Val(lblAvlbL3.Text) - Val(txtL3.Text))
            lblCloseL4.Text = Convert.ToString(Val(lblAvlbL4.Text) - Val(txtL4.Text))
            lblCloseL5.Text = Convert.ToString(Val(lblAvlbL5.Text) - Val(txtL5.Text))
        End If
    End Sub
    ''' <summary>
    ''' Adds one dpUDLeaveType item per attendance type whose SpineType equals the passed code. The
    ''' item text is UserAttenType, and the value is the code after mapping, with OD becoming empty
    ''' and CO- becoming CO. This matches the CO item Page_Load adds to dpLeaveType while passing
    ''' CO- here.
    ''' </summary>
    Public Sub GetUserLeaveType(ByVal mSpineType As String)

        Dim dtAttenType As New DataTable
        ' The type table is fetched once and then kept in ViewState, so later calls and postbacks
        ' reuse it without a new database call.
        If ViewState("AttenType") IsNot Nothing Then
            dv.Table = ViewState("AttenType")
        Else
            objAtten = New DailyAttendance(Session("Provider"))
            dv.Table = objAtten.FillAttenType(False).Tables(0)
            ViewState("AttenType") = dv.Table
        End If
        ' This count is taken on the unfiltered table, because the filter is cleared at the end of
        ' every call; it is then applied afresh for each code.
        If dv.Count > 0 Then
            dv.RowFilter = "SpineType='" & mSpineType & "'"
            dv.RowStateFilter = DataViewRowState.CurrentRows
            For i = 0 To dv.Count - 1
                If mSpineType = "OD" Then
                    mSpineType = ""
                End If
                If mSpineType = "CO-" Then
                    mSpineType = "CO"
                End If
                dpUDLeaveType.Items.Add(New ListItem(dv(i).Item("UserAttenType"), mSpineType))
            Next
            ' The filter is cleared so the next call starts from the whole table.
            dv.RowFilter = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Fetches the current employee's leave history through a data source built by GetEmpSql. It
    ''' returns the rows as DataSet XML with a single table named LeaveTrans.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetPastLeaveList() As String

        Dim objLvApp As New HRLeave.EmpLeaveApp
        Dim dv As New DataView
        Dim SDSLeavesTrans As New SqlDataSource
        Dim ds As New DataSet
        objLvApp.EmpCode = General.GetCurrentEmp()
        objLvApp.GetEmpSql(SDSLeavesTrans, "History", "---", "", False)
        If SDSLeavesTrans IsNot Nothing Then
            dv = CType(SDSLeavesTrans.Select(DataSourceSelectArguments.Empty), DataView)
            ds.Tables.Add(dv.ToTable("LeaveTrans"))
            Return ds.GetXml()
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' This reads dpLeaveType rather than the list that changed. Unlike Page_Load, it ignores
    ''' hdnDisableforTypeHalfDayLeave and locks or unlocks both rows together. Any exception is
    ''' swallowed, so a failure leaves the controls as far as they got.
    ''' </summary>
    Protected Sub dpUDLeaveType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dpUDLeaveType.SelectedIndexChanged

        Try
            If dpLeaveType.Text = "SL" And hdnSLHalfMode.Value = "1" Then
                dpSLMode.Style.Add("visibility", "visible")
            Else
                dpSLMode.Style.Add("visibility", "hidden")
            End If
            If dpLeaveType.Items.Count > 0 And hdnDisableHalfDayLeave.Value.Trim() <> String.Empty Then
                ' Contains is a substring test on the comma list, so a list holding CO+ also
                ' matches CO.
                If hdnDisableHalfDayLeave.Value.Contains(dpLeaveType.SelectedItem.Text) Then
                    dpType1.Disabled = True
                    dpType2.Disabled = True
                Else
                    dpType1.Disabled = False
                    dpType2.Disabled = False
                End If
            End If
            ' Balances are refreshed only when both dates are entered.
            If txtFromDate.Text <> "" And txtToDate.Text <> "" Then
                fillLeaveBalance(0, txtFromDate.Text, txtToDate.Text, General.GetCurrentEmp())
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This can return three results: an empty string on an employee mismatch or an exception,
    ''' Nothing when mApplyDate is not a date, and "N.A" when the lookup returns nothing. Val
    ''' compares codes numerically, so "007" matches "7".
    ''' </summary>
    <WebMethod()>
    Public Shared Function SetCOAdjDate(ByVal mApplyDate As String, ByVal pInnerFilter As String, mEmpCode As String) As Object
        Try
            Dim objHREssLeaveApp As HRLeave.EmpLeaveApp
            Dim ValToBeReturned As Object = Nothing
            If Val(mEmpCode) <> Val(General.GetCurrentEmp()) Then
                Return String.Empty
            End If
            If IsDate(mApplyDate) = True Then
                objHREssLeaveApp = New HRLeave.EmpLeaveApp
                ValToBeReturned = objHREssLeaveApp.GetCOAdjDate(Convert.ToInt32(mEmpCode), Convert.ToDateTime(mApplyDate), pInnerFilter)
                If ValToBeReturned Is Nothing Then
                    ValToBeReturned = "N.A"
                End If
            End If
            Return ValToBeReturned
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Being Shared, this has no page instance and reads the provider from the current context's
    ''' session. It returns the type description, or an empty string on any exception, and it does
    ''' no employee check.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetLeaveDesc(pUDLeaveType As String, pLeaveAppType As String) As String
        Try
            Dim objAttendance As New SpineAttendance.DailyAttendance(Convert.ToString(Web.HttpContext.Current.Session("Provider")))
            Dim ValToBeReturned As String = String.Empty
            objAttendance.CallFillAttenTypeMaster(pUDLeaveType, False)
            ValToBeReturned = Convert.ToString(objAttendance.TypeDesc & "")
            Return ValToBeReturned
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' The flags are only ever set to True, never cleared, so callers must pass False in. A value
    ''' such as "WOPH" sets both.
    ''' </summary>
    Private Sub GetIgnoreWO_PH(ByVal IgnoreWOPH As String, ByRef IgnoreWO As Boolean, ByRef IgnorePH As Boolean)

        If IgnoreWOPH.Contains("WO") Then
            IgnoreWO = True
        End If
        If IgnoreWOPH.Contains("PH") Then
            IgnorePH = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True with hdnUploadedFile empty when no file is posted. The stored name is "Leave_"
    ''' plus EmpTCode, then the literal "$transno$_", then the client file name. The checks run in
    ''' order: an existing file, then extension, 500KB size and 100-character name, then the save.
    ''' The first failure writes lblErrMsg and returns False.
    ''' </summary>
    Private Function UploadFile() As Boolean
        Try
            hdnUploadedFile.Value = String.Empty
            If FileUpload1.HasFile Then
                If FileUpload1.FileName <> String.Empty Then
                    Dim UploadedFileName As String = "Leave_" & Convert.ToString(Session("EmpTCode") & "_$transno$_") & FileUpload1.FileName
                    UploadedFileName = UploadedFileName.Trim
                    Dim fleUploaded As New IO.FileInfo(FileUpload1.FileName)
                    If General.CheckFileExists(General.GetUserDataPath(Leave_DocPath, UploadedFileName)) Then
                        lblErrMsg.Text = Message.GetFileExistsError(FileUpload1.FileName)
                        Return False
                    End If
                    Dim pMessage As String
                    pMessage = String.Empty
                    Dim VldOpt As DocOption = New DocOption
                    VldOpt.DocExtensions = General.DocExtensions1
                    VldOpt.DocSize = DocOption.Size._500KB
                    VldOpt.DocLength = 100
                    If General.ValidateUploadDocument(FileUpload1, UploadedFileName, VldOpt, pMessage) = False Then
                        lblErrMsg.Text = pMessage
                        Return False
                    End If
                    If General.SaveFile_CreateDir(FileUpload1, General.GetUserDataPath(Leave_DocPath, UploadedFileName), pMessage) = False Then
                        lblErrMsg.Text = pMessage
                        Return False
                    End If
                    hdnUploadedFile.Value = UploadedFileName
                End If
            End If
            UploadFile = True
        Catch ex As Exception
            lblErrMsg.Text = "File not uploaded"
            UploadFile = False
        End Try
    End Function

    ''' <summary>
    ''' The period arguments are converted with Convert.ToInt32 and turned into the first day of the
    ''' start month and the last day of the end month. If a period is empty, Convert.ToDateTime("")
    ''' throws when the apply date is valid, and the catch returns an empty string. An empty or
    ''' non-numeric trans number becomes 0 through Val.
    ''' </summary>
    <WebMethod()>
    Public Shared Function COAdjDateCount(ByVal mApplyDate As String, ByVal mTransNo As String, ByVal mEmpCode As String,
                        ByVal mPeriodFromDate As String, ByVal mPeriodToDate As String) As String
        Try
            Dim ValToBeReturned As String = String.Empty
            Dim mFromDate As String = ""
            Dim mToDate As String = ""
            If Val(mEmpCode) <> Val(General.GetCurrentEmp()) Then
                Return String.Empty
            End If
            If mPeriodFromDate <> "" Then
                mFromDate = GlobalFunctions.GetStartDateOfMonth(Convert.ToInt32(mPeriodFromDate))
            End If
            If mPeriodToDate <> "" Then
                mToDate = GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(mPeriodToDate))
            End If
            If IsDate(mApplyDate) = True Then
                Dim objHREssLeaveApp As New HRLeave.EmpLeaveApp
                ValToBeReturned = objHREssLeaveApp.GetCOAdjCount(Convert.ToInt32(mEmpCode), Convert.ToDateTime(mApplyDate), Convert.ToInt32(Val(mTransNo)), Convert.ToDateTime(mFromDate), Convert.ToDateTime(mToDate), True)
            End If
            Return ValToBeReturned
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Months are a comma list of numbers, and only the start month and end month are tested. With
    ''' "3,4" and dates from 10 April to 12 April, the result is True and MonthsName gains "Mar,Apr"
    ''' (current culture), with the trailing comma removed. A range from February to May is not
    ''' flagged by "3". The names are appended to whatever MonthsName already holds.
    ''' </summary>
    Public Function CheckRestrictedMonth(ByVal pFromDate As Date, ByVal pToDate As Date, ByVal pRestrictedMonths As String, ByRef MonthsName As String) As Boolean
        Dim Restrict() As String
        Dim RestrictedMonthFound As Boolean = False

        Restrict = CStr(pRestrictedMonths).Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)

        For i = 0 To Restrict.Length - 1
            ' Entries outside 1 to 12 make the Date constructor throw, and non-numeric entries
            ' make CInt throw.
            MonthsName = MonthsName & New Date(Today.Year, CInt(Restrict(i)), 1).ToString("MMM") & ","
            If CDbl(Restrict(i)) = pFromDate.Month Or CDbl(Restrict(i)) = pToDate.Month Then
                RestrictedMonthFound = True
            End If
        Next
        If MonthsName.Contains(",") Then
            MonthsName = MonthsName.Remove(MonthsName.LastIndexOf(","), 1)
        End If
        Return RestrictedMonthFound
    End Function
    ''' <summary>
    ''' LeaveMnthYear is read as yyyyMM, and its year is the lowest start year listed. Rows hold
    ''' yyyyMM numbers for start and end and are listed newest first, with text such as "April ,
    ''' 2024 - March , 2025". Any exception is swallowed, including the one GetLeavePeriodDate
    ''' raises on an empty list.
    ''' </summary>
    Private Sub FillLeavePeriod()
        Dim ds As DataSet
        Dim dt As DataTable
        Dim dv As DataView
        Dim years As String
        Dim CurrentPeriodSelectedValue As String
        Dim fPeriod As String = ""
        Dim fYear As Integer = 0

        Try
            Dim SDSLStatus As SqlDataSource = New SqlDataSource
            fPeriod = ""
            fYear = 0
            If SpineHREss.ESSDataFilter.LeaveMnthYear() <> 0 Then
                fPeriod = Right(SpineHREss.ESSDataFilter.LeaveMnthYear(), 2) & "/01/" & Left(SpineHREss.ESSDataFilter.LeaveMnthYear(), 4)
                fYear = Convert.ToInt32(Left(SpineHREss.ESSDataFilter.LeaveMnthYear(), 4))
            End If
            Dim Row_Processed As Integer = 0
            Call SpineHREss.SearchData.LeaveStatusPeriod(Row_Processed, SDSLStatus, Val(General.GetCurrentEmp()), Session("Provider") + "")
            dv = SDSLStatus.Select(DataSourceSelectArguments.Empty)
            dv.Sort = "year1 Desc"
            dt = dv.ToTable

            ds = New DataSet
            ds.Tables.Add(dt)
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dtDate As Date = DateTime.Now
                ' Year and month are concatenated, so a one-digit month gives five characters, and
                ' it is then padded. For example, 2024 and 4 give "20244", which becomes "202404".
                CurrentPeriodSelectedValue = dtDate.Year & "" & dtDate.Month
                If CurrentPeriodSelectedValue.Length = 5 Then
                    CurrentPeriodSelectedValue = dtDate.Year & "0" & dtDate.Month
                End If
                Dim dvtblLeaves As DataView = dt.DefaultView
                ' The filter keeps periods that contain the current month or start in it or later.
                dvtblLeaves.RowFilter = " ((year1 <= " & CurrentPeriodSelectedValue & " And year2 >= " & CurrentPeriodSelectedValue & ") OR Year1 >= " & CurrentPeriodSelectedValue & ")"
                Dim dtNew As DataTable = dvtblLeaves.ToTable()

                ddlCalYear.Items.Clear()
                For Each drLeave As DataRow In ds.Tables(0).Rows
                    If fYear <= Convert.ToInt32(Convert.ToString(drLeave(0)).Substring(0, 4)) Then
                        years = MonthName(CInt(Convert.ToString(drLeave(0)).Substring(4, 2)), False) & " , " & CStr(drLeave(0)).Substring(0, 4) &
                        " - " & MonthName(CInt(Convert.ToString(drLeave(1)).Substring(4, 2)), False) & " , " & CStr(drLeave(1)).Substring(0, 4)
                        ddlCalYear.Items.Add(years)
                    End If
                Next

                If dtNew.Rows.Count > 0 Then
                    For Each drLeave As DataRow In dtNew.Rows
                        ' Rows meeting the year bound select their own text when it is listed, and
                        ' the last such row wins. Current or future rows below the bound, skipped
                        ' by the first loop, are appended here.
                        If fYear <= Convert.ToInt32(Convert.ToString(drLeave(0)).Substring(0, 4)) Then
                            CurrentPeriodSelectedValue = MonthName(CInt(Convert.ToString(drLeave(0)).Substring(4, 2)), False) & " , " & CStr(drLeave(0)).Substring(0, 4) &
                          " - " & MonthName(CInt(Convert.ToString(drLeave(1)).Substring(4, 2)), False) & " , " & CStr(drLeave(1)).Substring(0, 4)
                            If ddlCalYear.Items.Count > 0 Then
                                If ddlCalYear.Items.FindByValue(CurrentPeriodSelectedValue) IsNot Nothing Then
                                    ddlCalYear.SelectedValue = CurrentPeriodSelectedValue
                                End If
                            End If
                        Else
                            years = MonthName(CInt(Convert.ToString(drLeave(0)).Substring(4, 2)), False) & " , " & CStr(drLeave(0)).Substring(0, 4) &
                         " - " & MonthName(CInt(Convert.ToString(drLeave(1)).Substring(4, 2)), False) & " , " & CStr(drLeave(1)).Substring(0, 4)

                            ddlCalYear.Items.Add(years)
                        End If

                    Next
                End If

            End If
            GetLeavePeriodDate(ddlCalYear.SelectedValue)
        Catch ex As Exception
            Dim ExMsg As String = ex.Message


        End Try
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause, so the markup must name it. It repeats Page_Load's order
    ''' for a new application: parse the period, set the period balance, then set the balances.
    ''' </summary>
    Protected Sub ddlCalYear_SelectedIndexChanged(sender As Object, e As EventArgs)
        GetLeavePeriodDate(ddlCalYear.SelectedValue)
        SetLeaveBalOnLvPeriod(obj)
        SetLeaveBal_LvPeriod(obj)
        If hdnShowVirtualBalforPL.Value = "Y" And hdnLeaveAppType.Value = "L" Then
            CalculateVirtualLeaveBal()
        End If
    End Sub

    ''' <summary>
    ''' "April , 2024 - March , 2025" splits into April, 2024, March and 2025. The from field gets
    ''' "2024" followed by ReturnMonthID("April"), and the to field gets "2025" followed by
    ''' ReturnMonthID("March"). A value with fewer than four parts throws IndexOutOfRangeException.
    ''' </summary>
    Private Sub GetLeavePeriodDate(LvPeriod As String)
        hdnForPeriod.Value = LvPeriod
        Dim DelimeterOfYear() = {" , ", " - "}
        Dim PeriodYear() As String = hdnForPeriod.Value.Split(DelimeterOfYear, StringSplitOptions.RemoveEmptyEntries)
        hdnForPeriodFromDate.Value = PeriodYear(1) & General.ReturnMonthID(PeriodYear(0))
        hdnForPeriodToDate.Value = PeriodYear(3) & General.ReturnMonthID(PeriodYear(2))
    End Sub

    ''' <summary>
    ''' An employee mismatch returns an empty list. There is no Try here, so unlike the sibling
    ''' methods, a bad apply date or an empty period throws to the caller. Each item's value is the
    ''' Portion column, and its text is the date formatted with format 6.
    ''' </summary>
    <WebMethod()>
    Public Shared Function FillCoAdjDates(ByVal mApplyDate As String, ByVal mTransNo As String, ByVal mEmpCode As String,
    ByVal mPeriodFromDate As String, ByVal mPeriodToDate As String) As List(Of System.Web.UI.WebControls.ListItem)
        Dim ListofDates As New List(Of ListItem)
        If Val(mEmpCode) <> Val(General.GetCurrentEmp()) Then
            Return ListofDates
        End If
        Dim dt As New DataTable
        Dim mfilterTransno As String = ""
        Dim mFromDate As String = ""
        Dim mToDate As String = ""
        If mTransNo <> "" Then
            mfilterTransno = mTransNo
        End If
        If mPeriodFromDate <> "" Then
            mFromDate = GlobalFunctions.GetStartDateOfMonth(Convert.ToInt32(mPeriodFromDate))
        End If
        If mPeriodToDate <> "" Then
            mToDate = GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(mPeriodToDate))
        End If
        Dim objHREssLeaveApp As New HRLeave.EmpLeaveApp
        dt = objHREssLeaveApp.GetCOAdjDates(Convert.ToInt32(mEmpCode), Convert.ToDateTime(mApplyDate), Convert.ToDateTime(mFromDate), Convert.ToDateTime(mToDate), mfilterTransno, True)
        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    ListofDates.Add(New ListItem With {.Value = dt.Rows(i)("Portion"), .Text = GlobalFunctions.FormatDate(dt.Rows(i)("dt"), 6).Trim})
                Next
            End If
        End If
        Return ListofDates
    End Function
    ''' <summary>
    ''' A CO type of "Half" yields "Half Day (" plus mAdTime plus " Half)". Any other nonempty type
    ''' yields the type plus " Day " with a trailing space, and an empty type yields an empty
    ''' string.
    ''' </summary>
    <WebMethod()>
    Public Shared Function SetCoAdjTypeFromMuster(SelectedDate As String, mEmpCode As String) As String
        Try
            Dim ValToBeReturned As String = String.Empty
            Dim mCoType As String = ""
            Dim mAdTime As String = ""
            If Val(mEmpCode) <> Val(General.GetCurrentEmp()) Then
                Return String.Empty
            End If
            If IsDate(SelectedDate) = True Then
                Dim objHREssLeaveApp As New HRLeave.EmpLeaveApp
                objHREssLeaveApp.GetTypesForCOPlusFromMuster(mCoType, mAdTime, SelectedDate, CInt(mEmpCode))
                If mCoType <> "" Then
                    If mCoType = "Half" Then
                        ValToBeReturned = mCoType & " Day" & " " & "(" & mAdTime & " " & "Half" & ")"
                    Else
                        ValToBeReturned = mCoType & " Day" & " "
                    End If
                End If
            End If
            Return ValToBeReturned
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
End Class
