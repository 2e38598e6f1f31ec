' Sets up the leave-application page when ASP.NET initializes it. FrameworkInitialize runs the
' base setup, attaches the shared string resources, then calls __BuildControlTree.
' __BuildControlTree sets the master page, always-on view-state encryption and scroll restore, and
' registers two content templates whose controls come from separate builder methods. Request
' validation is turned off only after the tree is built.
Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControlTree(ByVal __ctrl As Global.ASP.leave_empleaveapp_aspx)
        __ctrl.MasterPageFile = "~/MasterPg.master"
        __ctrl.ViewStateEncryptionMode = Global.System.Web.UI.ViewStateEncryptionMode.[Always]
        __ctrl.MaintainScrollPositionOnPostBack = true
        Me.InitializeCulture()
        ' Each name must match a ContentPlaceHolder ID in the master page; the delegate fills that
        ' placeholder when the template is instantiated.
        Me.AddContentTemplate("HeadContentPlaceHolder", New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControlHeaderContent)))
        Me.AddContentTemplate("BodyContentPlaceHolder", New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControlBodyContent)))
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl,Global.System.Web.UI.IParserAccessor)
        ' Each literal holds two CR LF pairs, keeping the page's whitespace between markup blocks.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)))
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(Global.ASP.leave_empleaveapp_aspx.__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(Global.ASP.leave_empleaveapp_aspx.__fileDependencies)
        Me.ValidateRequestMode = Global.System.Web.UI.ValidateRequestMode.Disabled
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function GetTypeHashCode() As Integer
        ' Fixed identifier for this page type, which ASP.NET uses when checking posted view state.
        Return 862159907
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
