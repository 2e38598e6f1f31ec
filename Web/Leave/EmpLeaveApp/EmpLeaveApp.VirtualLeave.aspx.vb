' Serves two page methods to the leave form's script and fills hidden period fields on the server.
' SetApprovedCountSummary turns yyyyMM period bounds into a first-of-month to last-of-month range
' and asks HRLeave.EmpLeaveApp for an approved-leave summary, but only for the employee of the
' current session. GetVirtualLeave projects the PL closing balance forward by a monthly increment,
' from the last processed month up to the applied-from date, which is capped at the last working
' date. CalculateVirtualLeaveBal reads the selected calendar year into period from/to fields and
' sets the last process date when it is empty or earlier than the period.
Imports System.Data.SqlClient
Imports System.Web.Services
Imports SpineCommon.GlobalFunctions.StringFunctions
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports HRLeave

Partial Class EmpLeaveApp
    Inherits System.Web.UI.Page

#Region "Web Methods"

    <WebMethod()> _
    Public Shared Function SetApprovedCountSummary(ByVal ForPeriodFromDate As String, ByVal ForPeriodToDate As String, ByVal LeaveType As String, ByVal mEmpCode As String) As String
        Try
            Dim mApprovedLeaves As String = String.Empty
            Dim mLeaveDays As String = String.Empty
            Dim mFromDate As String = ForPeriodFromDate
            Dim mToDate As String = ForPeriodToDate
            ' Val yields 0 for text that is not numeric, so a blank or bad code fails the "> 0"
            ' test below and the method returns an empty string.
            Dim mEmpCd As Integer = Convert.ToInt32(Val(mEmpCode))
            Dim mRetVal As String = String.Empty
            ' A code other than the session's own employee gets an empty string, so one session
            ' cannot read another employee's approved leaves.
            If LeaveType <> "" And mEmpCd > 0 And mEmpCd = General.GetCurrentEmp() Then
                ' A period such as "202404" becomes "04/01/2024" (month/day/year); input shorter
                ' than six characters throws here and the Catch returns an empty string.
                mFromDate = ForPeriodFromDate.ToString.Substring(4, 2) & "/" & "01" & "/" & ForPeriodFromDate.ToString.Substring(0, 4)

                ' The end month is widened to its last day, so the whole to-month is counted.
                mToDate = SpineCommon.GlobalFunctions.GetLastDateOfMonth(ForPeriodToDate.ToString.Substring(4, 2), ForPeriodToDate.ToString.Substring(0, 4))

                Dim objLeaveApp = New HRLeave.EmpLeaveApp()

                ' The call fills the last two strings, which are then joined into the single
                ' reply.
                objLeaveApp.GetApprovedLeaveCountSummary(mEmpCd, LeaveType, Convert.ToDateTime(mFromDate), Convert.ToDateTime(mToDate), mApprovedLeaves, mLeaveDays)
                ' The comma is added only when an approved part exists, giving "approved,days" or
                ' just "days".
                If mApprovedLeaves <> "" Then mApprovedLeaves = mApprovedLeaves & ","
                If mLeaveDays <> "" Then mLeaveDays = mLeaveDays
                mRetVal = mApprovedLeaves & mLeaveDays
            End If
            Return mRetVal
        Catch ex As Exception
            ' Any failure, such as an unparsable period or date, gives the same empty reply as the
            ' guard.
            Return String.Empty
        End Try
    End Function

#End Region

    <System.Web.Services.WebMethod()> _
    Public Shared Function GetVirtualLeave(ByVal ShowVirtualBalforPL As String, ByVal AppliedFromDate As String, ByVal IncrementValue As String, ByVal LastProcessDate As String, ByVal ClosingPL As String, ByVal PeriodFromDate As String, ByVal PeriodToDate As String, ByVal LastWorkingDate As String) As Double
        Dim mRetVal As Double = 0
        Dim mMonthsDiff As Double = 0
        Try
            ' Unless the setting is "Y", the method returns 0 and the caller gets no virtual
            ' balance.
            If ShowVirtualBalforPL = "Y" Then
                ' ClosingPL is converted implicitly; text that is not numeric throws before the
                ' assignment, so the Catch returns 0.
                mRetVal = ClosingPL
                ' With no last process date, the closing balance is returned unchanged.
                If LastProcessDate <> "" Then
                    ' This caps the date for someone with a last working date. An empty
                    ' LastWorkingDate makes CDate throw, and the Catch then returns the closing
                    ' balance already set.
                    If CDate(AppliedFromDate) > CDate(LastWorkingDate) Then
                        AppliedFromDate = LastWorkingDate
                    End If


                    ' A from date before the period start adds nothing; a from date on or before
                    ' the last process date also keeps the closing balance.
                    If CDate(AppliedFromDate) < CDate(PeriodFromDate) Then
                        mRetVal = ClosingPL
                    ElseIf CDate(AppliedFromDate.Trim) > CDate(LastProcessDate) Then
                        ' DateDiff counts month boundaries crossed, not whole months. With last
                        ' processed 31-Mar and from 15-May the count is 2, so an increment of 1.5
                        ' adds 3.0.
                        mMonthsDiff = DateDiff(DateInterval.Month, CDate(LastProcessDate), CDate(AppliedFromDate))
                        mRetVal = Convert.ToDouble(ClosingPL) + (mMonthsDiff * Convert.ToDouble(IncrementValue))
                    End If
                End If


            End If

            Return mRetVal
        Catch ex As Exception
            Return mRetVal
        End Try

    End Function

    Private Sub CalculateVirtualLeaveBal()
        Dim mStrArrData() As String
        Dim mStrDelimitersSrc(1) As String
        Dim mStrArrDataD() As String

        mStrDelimitersSrc(0) = " , "
        mStrDelimitersSrc(1) = " - "

        ' A text of the form "April , 2024 - March , 2025" splits into month, year, month and year
        ' at indexes 0 to 3.
        mStrArrData = ddlCalYear.SelectedItem.Text.Split(mStrDelimitersSrc, StringSplitOptions.RemoveEmptyEntries)

        If mStrArrData.Length > 0 Then
            ' The start month's first three letters give "01-Apr-2024".
            hdnPeriodFromDate.Value = "01" & "-" & Convert.ToString(mStrArrData(0)).Substring(0, 3) & "-" & mStrArrData(1)
            ' The end month's day count comes from its year and its month number, giving
            ' "31-Mar-2025".
            hdnPeriodToDate.Value = Convert.ToString(DateTime.DaysInMonth(CType(mStrArrData(3), Integer), CType(General.ReturnMonthID(mStrArrData(2)), Integer))) & "-" & Convert.ToString(mStrArrData(2)).Substring(0, 3) & "-" & mStrArrData(3)
        End If

        If hdnPeriodFromDate.Value <> "" Then
            If hdnLastProcessDate.Value <> "" AndAlso CDate(hdnLastProcessDate.Value) <> Nothing Then
                ' A last process date before the period is moved to one month before the period
                ' start, so increments are counted from the period's first month.
                If CDate(hdnLastProcessDate.Value) < CDate(hdnPeriodFromDate.Value) Then
                    hdnLastProcessDate.Value = CDate(hdnPeriodFromDate.Value).AddMonths(-1)
                End If
            ElseIf hdnLastProcessDate.Value = "" OrElse CDate(hdnLastProcessDate.Value) = Nothing Then
                ' With no process date, the earlier of the period start and the joining date, less
                ' one month, becomes the starting point.
                If CDate(hdnPeriodFromDate.Value) < CDate(hdnDoJoin.Value) Then
                    hdnLastProcessDate.Value = CDate(hdnPeriodFromDate.Value).AddMonths(-1)
                Else
                    hdnLastProcessDate.Value = CDate(hdnDoJoin.Value).AddMonths(-1)
                End If
            End If
        End If

    End Sub

End Class
