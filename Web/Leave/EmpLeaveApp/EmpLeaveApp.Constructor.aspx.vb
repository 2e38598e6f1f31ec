' Holds page-level fields for this partial page class, a per-instance DataView and a relative
' folder path string, with an empty constructor.
Imports SpineAttendance.clsFilAttn
Imports SpineAttendance.Att_Process
Imports SpineCommon.clsCommon
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Math
Imports SpineHREss

Partial Public Class EmpLeaveApp
    Inherits System.Web.UI.Page

    Dim dv As DataView = New DataView
    Dim Leave_DocPath As String = "/LeaveReq/"

    Public Sub New()
    End Sub

End Class
