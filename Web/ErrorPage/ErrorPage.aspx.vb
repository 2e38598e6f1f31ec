' Shows an apology screen after a failure that other code records in the shared GlobalFunctions
' fields, and reveals the details only on request. On the first load, Page_Load copies the pending
' exception text, any query held in its HelpLink, its source and a message into session keys, then
' clears the shared exception so it is reported once. LinkButton1_Click later reads those session
' keys back into labels, HTML-encoded. If no exception is pending, or GetCurrentEmp yields "0",
' the page switches to a session-expired message with a login link. ASP.errorpage_aspx builds the
' controls into the master page's two placeholders, and the factory class creates instances of it.
Imports SpineCommon
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class ErrorPage
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs after rendering, when Page_Load has already copied what it needs into session, so
    ''' clearing both shared fields here keeps the next request from seeing this request's failure.
    ''' </summary>
    Protected Sub Page_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        GlobalFunctions.gException = Nothing
        GlobalFunctions.GErrorMsg = ""
    End Sub
    Protected Sub Page_Init(sender As Object, e As EventArgs) Handles Me.Init

    End Sub

    ''' <summary>
    ''' Labels are reset to the default apology view on every request, postbacks included; only the
    ''' session keys gErrorMsg, gException and gSource carry data from the first load to the click
    ''' handler.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Ex is never assigned, so it is still Nothing when it is compared below.
        Dim Ex As Exception = Nothing
        lblErrorMsg.Text = ""
        lblData.Text = ""
        lblSource.Text = ""
        btnLogin.Visible = False
        Label1.Text = "We are extremely sorry for your inconvenience."
        Label2.Text = "for further details, contact your Administrator."
        Label2.Font.Bold = True
        Label2.Font.Size = 10
        LinkButton1.Visible = True
        Try
            If Not IsPostBack Then
                ' The pending-exception checks run only on the first load; with nothing pending
                ' there is nothing to report, so the page goes straight to the session-expired
                ' view.
                If IsNothing(GlobalFunctions.gException) Then
                    GoTo sessionENdPoint
                End If
                If Not GlobalFunctions.gException.Equals(Ex) Then
                    ' An abort with this message raised inside GetCurrentEmp is dropped without
                    ' writing anything to session; control then reaches the GetCurrentEmp check
                    ' below.
                    If GlobalFunctions.gException.TargetSite IsNot Nothing AndAlso GlobalFunctions.gException.TargetSite.Name = "GetCurrentEmp" AndAlso GlobalFunctions.gException.Message = "Thread was being aborted." Then
                        GlobalFunctions.gException = Nothing
                    Else
                        ' Session("ErrorMsg") wins over GlobalFunctions.GErrorMsg. VB string
                        ' comparison treats Nothing as "", so a missing key counts as empty, and
                        ' if both are empty, gErrorMsg keeps its earlier value.
                        If Session("ErrorMsg") <> "" Then
                            Session("gErrorMsg") = Session("ErrorMsg")
                        Else
                            If GlobalFunctions.GErrorMsg <> "" Then
                                Session("gErrorMsg") = GlobalFunctions.GErrorMsg
                            End If
                        End If

                        ' ToString gives the exception type, message and stack trace, not just the
                        ' message.
                        Session("gException") = GlobalFunctions.gException.ToString
                        ' A non-empty HelpLink is appended after a "Query :" line, so the details
                        ' show both the exception text and the query it carries.
                        If GlobalFunctions.gException.HelpLink <> "" Then
                            Session("gException") = Session("gException") & vbNewLine & "Query : " & vbNewLine & GlobalFunctions.gException.HelpLink
                        End If

                        Session("gSource") = GlobalFunctions.gException.Source

                        ' Clearing the shared exception means a reload will not store it again;
                        ' the session copies stay for LinkButton1_Click.
                        GlobalFunctions.gException = Nothing
                    End If
                End If
            End If
            ' Also runs on postbacks and after the discarded abort above; a current employee value
            ' of "0" is shown as an expired session.
            If General.GetCurrentEmp.ToString = "0" Then
                GoTo sessionENdPoint
            End If
            ' Keeps the normal view; the label below is reached only through GoTo.
            Exit Sub
sessionENdPoint:
            ' The expired view hides the details link and shows the login hyperlink instead.
            Label2.Text = "Session Expired. Close the browser window, and try to login again."
            Label2.Font.Bold = False
            Label2.Font.Size = 14
            btnLogin.Visible = True
            LinkButton1.Visible = False
        Catch ex1 As NullReferenceException
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Unhides the three captions and fills the labels from the session values saved on the first
    ''' load. The full exception text appears only when Request.IsLocal is true, so remote clients
    ''' see just the message and the source.
    ''' </summary>
    Protected Sub LinkButton1_Click(sender As Object, e As EventArgs) Handles LinkButton1.Click
        Try
            lblCap1.Visible = True
            lblCap2.Visible = True
            lblCap3.Visible = True

            lblErrorMsg.Text = HttpUtility.HtmlEncode(Session("gErrorMsg"))
            If Request.IsLocal Then
                lblData.Text = " Data :" & HttpUtility.HtmlEncode(Session("gException"))
            End If
            lblSource.Text = " Error Source : " & vbNewLine & HttpUtility.HtmlEncode(Session("gSource"))
            LinkButton1.Visible = False
        Catch ex As NullReferenceException
            ' A null reference while filling the labels puts its own message in the message label
            ' instead.
            lblErrorMsg.Text = HttpUtility.HtmlEncode(ex.Message)
        End Try

    End Sub

    Protected Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload


    End Sub

    Protected Sub Page_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        ' Theme can only be set during PreInit; ASP.NET throws if it is assigned later in the page
        ' life cycle.
        Page.Theme = General.MobileTheme
    End Sub

End Class

Namespace ASP
    ''' <summary>
    ''' Builds the ErrorPage control tree from the page markup and registers the files the page
    ''' depends on.
    ''' </summary>
    Public Class errorpage_aspx
        Inherits Global.ErrorPage

        ''' <summary>
        ''' Shared across all instances, so the string resource and the dependency list are loaded
        ''' once, by the first constructor call, and reused afterwards.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Only the first instance reads the string resource and wraps the four dependency paths;
        ''' later instances just set the virtual path.
        ''' </summary>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/ErrorPage.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(3) As String
                dependencies(0) = "~/ErrorPage.aspx"
                dependencies(1) = "~/MasterPg.master"
                dependencies(2) = "~/MasterPg.master.cs"
                dependencies(3) = "~/ErrorPage.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' False stops Page_ methods from being wired up by name; ErrorPage's handlers still run
        ''' through their Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Fills the master page's head placeholder with two transition meta tags and a script
        ''' reference.
        ''' </summary>
        Private Sub __BuildControlHeaderContent(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <meta http-equiv=""Page-Enter"" content=""blendTrans(Duration=0.5)"" />" & vbCrLf & "    <meta http-equiv=""Page-Exit"" content=""blendTrans(Duration=0.5)"" />" & vbCrLf & "    <script src=""navbar_files/jquery-3.2.1.min.js?v=5.0""></script>" & vbCrLf))
        End Sub

        Private Function __BuildControlLabel1() As Label
            Dim ctrl As New Label()
            Me.Label1 = ctrl
            ctrl.TemplateControl = Me
            ' The stylesheet skin is applied before the explicit property assignments below, so
            ' those assignments override any skin values.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Label1"
            ' Page_Load sets this same text again on every request.
            ctrl.Text = "We are extremely sorry for your inconvenience."
            Return ctrl
        End Function

        Private Function __BuildControlLabel2() As Label
            Dim ctrl As New Label()
            Me.Label2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Label2"
            ctrl.Text = "for further details, contact your Administrator."
            Return ctrl
        End Function

        Private Function __BuildControlLinkButton1() As LinkButton
            Dim ctrl As New LinkButton()
            Me.LinkButton1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LinkButton1"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Click here to view error..."))
            Return ctrl
        End Function

        ''' <summary>
        ''' btnLogin is a HyperLink rather than a button: it opens login.aspx in the _parent target,
        ''' and Page_Load shows it only in the session-expired view.
        ''' </summary>
        Private Function __BuildControlbtnLogin() As HyperLink
            Dim ctrl As New HyperLink()
            Me.btnLogin = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnLogin"
            ctrl.NavigateUrl = "login.aspx"
            ctrl.Target = "_parent"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("For login click here...."))
            Return ctrl
        End Function

        ''' <summary>
        ''' The three captions start hidden and are shown only by LinkButton1_Click.
        ''' </summary>
        Private Function __BuildControllblCap1() As Label
            Dim ctrl As New Label()
            Me.lblCap1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCap1"
            ctrl.Font.Bold = True
            ctrl.ForeColor = System.Drawing.Color.Black
            ctrl.Text = "Message :"
            ctrl.Visible = False
            Return ctrl
        End Function

        Private Function __BuildControllblErrorMsg() As Label
            Dim ctrl As New Label()
            Me.lblErrorMsg = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblErrorMsg"
            Return ctrl
        End Function

        Private Function __BuildControllblCap2() As Label
            Dim ctrl As New Label()
            Me.lblCap2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCap2"
            ctrl.Font.Bold = True
            ctrl.Text = "Details :"
            ctrl.Visible = False
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.Small
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            Return ctrl
        End Function

        ''' <summary>
        ''' lblData and lblSource are fixed at 32 px high and full width, and they receive the
        ''' longest texts: the exception dump and its source.
        ''' </summary>
        Private Function __BuildControllblData() As Label
            Dim ctrl As New Label()
            Me.lblData = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblData"
            ctrl.Height = New Unit(32.0R, UnitType.Pixel)
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.Small
            Return ctrl
        End Function

        Private Function __BuildControllblCap3() As Label
            Dim ctrl As New Label()
            Me.lblCap3 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCap3"
            ctrl.Font.Bold = True
            ctrl.Text = "Source :"
            ctrl.Visible = False
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.Small
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            Return ctrl
        End Function

        Private Function __BuildControllblSource() As Label
            Dim ctrl As New Label()
            Me.lblSource = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSource"
            ctrl.Height = New Unit(32.0R, UnitType.Pixel)
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.Small
            Return ctrl
        End Function

        ''' <summary>
        ''' Adds literal markup and controls in display order, so the order of these calls is the
        ''' order of the rendered HTML.
        ''' </summary>
        Private Sub __BuildControlBodyContent(ByVal __ctrl As Control)
            Dim label1Ctrl, lblSourceCtrl, label2Ctrl As Label
            Dim linkButton1Ctrl As LinkButton
            Dim btnLoginCtrl As HyperLink
            Dim lblCap1Ctrl, lblErrorMsgCtrl, lblCap2Ctrl, lblDataCtrl, lblCap3Ctrl As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div>" & vbCrLf & "        " & vbCrLf & "    </div>" & vbCrLf & "    <div class=""container"">" & vbCrLf & "        <div class=""loginBox"">" & vbCrLf & "            <h3 class=""singleTitle"">Error !!!</h3>" & vbCrLf & "            <div class=""logOutContent"">" & vbCrLf & "                <div class=""logout"">" & vbCrLf & "                    <p>"))
            label1Ctrl = Me.__BuildControlLabel1()
            parser.AddParsedSubObject(label1Ctrl)
            parser.AddParsedSubObject(New LiteralControl("</p>" & vbCrLf & "                    <p>"))
            label2Ctrl = Me.__BuildControlLabel2()
            parser.AddParsedSubObject(label2Ctrl)
            parser.AddParsedSubObject(New LiteralControl("</p>" & vbCrLf & "                    <p>" & vbCrLf & "                    "))
            linkButton1Ctrl = Me.__BuildControlLinkButton1()
            parser.AddParsedSubObject(linkButton1Ctrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    &nbsp;" & vbCrLf & "                    "))
            btnLoginCtrl = Me.__BuildControlbtnLogin()
            parser.AddParsedSubObject(btnLoginCtrl)
            ' This literal is cut from the shared string resource by offset and length; the slices
            ' are contiguous (0+346=346, 346+289=635, then 635 for 330), and the table rows that
            ' later literals close are opened inside them.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 346, True))
            lblCap1Ctrl = Me.__BuildControllblCap1()
            parser.AddParsedSubObject(lblCap1Ctrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td>" & vbCrLf & "                    "))
            lblErrorMsgCtrl = Me.__BuildControllblErrorMsg()
            parser.AddParsedSubObject(lblErrorMsgCtrl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(346, 289, True))
            lblCap2Ctrl = Me.__BuildControllblCap2()
            parser.AddParsedSubObject(lblCap2Ctrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td style=""height: 32px"">" & vbCrLf & "                    "))
            lblDataCtrl = Me.__BuildControllblData()
            parser.AddParsedSubObject(lblDataCtrl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(635, 330, True))
            lblCap3Ctrl = Me.__BuildControllblCap3()
            parser.AddParsedSubObject(lblCap3Ctrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td style=""height: 39px"">" & vbCrLf & "                    "))
            lblSourceCtrl = Me.__BuildControllblSource()
            parser.AddParsedSubObject(lblSourceCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' Sets the master page, always-encrypted view state and scroll restoration, then binds the
        ''' head and body builders to placeholder IDs that the master page must declare.
        ''' </summary>
        Private Sub __BuildControlTree(ByVal __ctrl As errorpage_aspx)
            __ctrl.MasterPageFile = "~/MasterPg.master"
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always
            __ctrl.MaintainScrollPositionOnPostBack = True
            Me.InitializeCulture()
            Me.AddContentTemplate("HeadContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlHeaderContent)))
            Me.AddContentTemplate("BodyContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlBodyContent)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
        End Sub

        ''' <summary>
        ''' The string resource pointer is set before the tree is built because the resource-based
        ''' literals read from it; request validation is then turned off for this page.
        ''' </summary>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled
        End Sub

        Public Overrides Function GetTypeHashCode() As Integer
            Return -1457924206
        End Function

        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Namespace __ASP
    ''' <summary>
    ''' The private constructor stops instances of the factory itself; Create_ASP_errorpage_aspx
    ''' just returns a new page object.
    ''' </summary>
    Friend Class FastObjectFactory_app_web_errorpage_aspx_cdcab7d2
        Private Sub New()
        End Sub

        Public Shared Function Create_ASP_errorpage_aspx() As Object
            Return New ASP.errorpage_aspx()
        End Function
    End Class
End Namespace
