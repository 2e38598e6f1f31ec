' Builds the server control tree of the forgot-password page: a head with a viewport meta tag, a
' jQuery script and two stylesheets, then a form with user-name and OTP text boxes, four buttons,
' a re-login link, labels and two hidden fields. The constructor fills the shared string resource
' and dependency list on first use. FrameworkInitialize then points the page at that resource and
' calls __BuildControlTree, which builds the head and the form. Builders for named controls also
' store the control in the inherited field of that name, and each parent adds children through
' IParserAccessor, so the output follows the order of those calls.
Namespace ASP
Public Class forgotpass_aspx
    Inherits Global.forgotPass
    
    ''' <summary>
    ''' False means handlers are not attached by the Page_Load-style naming convention, so handlers
    ''' in the base class run only if they are wired with Handles or AddHandler.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlMeta
        Dim ctrl As System.Web.UI.HtmlControls.HtmlMeta
        ctrl = New System.Web.UI.HtmlControls.HtmlMeta()
        ctrl.Name = "viewport"
        ' maximum-scale=1 stops users from zooming past the initial scale on mobile browsers.
        ctrl.Content = "width=device-width, initial-scale=1, maximum-scale=1"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control4() As System.Web.UI.HtmlControls.HtmlLink
        Dim ctrl As System.Web.UI.HtmlControls.HtmlLink
        ctrl = New System.Web.UI.HtmlControls.HtmlLink()
        ' The query string only changes the URL, so raising the value makes browsers fetch the
        ' stylesheet again instead of reusing a cached copy.
        ctrl.Href = "navbar_files/common.css?v=7.2"
        ' HtmlLink exposes only Href as a property, so rel and type are written as raw attributes
        ' that render exactly as given.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control5() As System.Web.UI.HtmlControls.HtmlLink
        Dim ctrl As System.Web.UI.HtmlControls.HtmlLink
        ctrl = New System.Web.UI.HtmlControls.HtmlLink()
        ' This link is added after common.css in the head, so its rules win over rules of equal
        ' specificity there.
        ctrl.Href = "App_Themes/main.css?v=5.0"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlHead
        Dim ctrl As System.Web.UI.HtmlControls.HtmlHead
        ' The head renders its children in the order of the AddParsedSubObject calls below: meta,
        ' jQuery script markup, common.css, main.css, then a markup segment from the string
        ' resource.
        ctrl = New System.Web.UI.HtmlControls.HtmlHead("head")
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlMeta
        __ctrl = Me.__BuildControl__control3
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(__ctrl)
        ' The script tag is plain text inside a literal rather than a server control, so
        ' code-behind cannot reach or change it.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    <script src=""navbar_files/jquery-1.4.2.js?v=5.0"" type=""text/javascript""></script>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    "))
        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlLink
        __ctrl1 = Me.__BuildControl__control4
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlLink
        __ctrl2 = Me.__BuildControl__control5
        __parser.AddParsedSubObject(__ctrl2)
        ' Takes the segment at offset 0, length 556, of the page string resource. The later
        ' segments start at 556, 884 and 1234, each at the previous offset plus its length
        ' (0+556=556, 556+328=884, 884+350=1234), so the four pieces lie back to back in the
        ' resource.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 556, True))
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControllblHeaderNotes() As System.Web.UI.WebControls.Label
        
        Dim ctrl As System.Web.UI.WebControls.Label
        ctrl = New System.Web.UI.WebControls.Label()
        ' The inherited field is assigned before any property is set, which lets code-behind reach
        ' this label. ApplyStyleSheetSkin runs first, so the explicit values below override any
        ' skin from the page's style sheet theme.
        Me.lblHeaderNotes = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblHeaderNotes"
        ' Starts empty; text appears only if code assigns it later in the request.
        ctrl.Text = ""
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControllblCompany() As System.Web.UI.WebControls.Label
        
        Dim ctrl As System.Web.UI.WebControls.Label
        ctrl = New System.Web.UI.WebControls.Label()
        Me.lblCompany = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCompany"
        ctrl.Text = ""
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtUser() As System.Web.UI.WebControls.TextBox
        
        Dim ctrl As System.Web.UI.WebControls.TextBox
        ctrl = New System.Web.UI.WebControls.TextBox()
        Me.txtUser = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "ExtraINPUT labelText labelTextbg txtColor"
        ' TextBox has no placeholder property, so the hint is written as a raw HTML attribute.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Enter User Name")
        ctrl.ID = "txtUser"
        ' Shares the ValidPass group with txtUserOTP, so any validator in that group checks both
        ' boxes together.
        ctrl.ValidationGroup = "ValidPass"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtUserOTP() As System.Web.UI.WebControls.TextBox
        
        Dim ctrl As System.Web.UI.WebControls.TextBox
        ctrl = New System.Web.UI.WebControls.TextBox()
        Me.txtUserOTP = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "ExtraINPUT labelText labelOTPbg txtColor"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "Enter OTP")
        ctrl.ID = "txtUserOTP"
        ctrl.ValidationGroup = "ValidPass"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControllblNotes() As System.Web.UI.HtmlControls.HtmlGenericControl
        
        Dim ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
        ' Rendered as a plain p element rather than a Label, so it takes no skin. Its message is a
        ' child literal rather than a Text property, and the inline colour is fixed here.
        ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("p")
        Me.lblNotes = ctrl
        ctrl.ID = "lblNotes"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "color: #005280;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "note")
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("* An OTP has been sent to your registered mobile number and on your registered email address."))
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtnSave() As System.Web.UI.WebControls.Button
        
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button()
        Me.btnSave = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "input1 button"
        ctrl.ID = "btnSave"
        ctrl.Text = "Reset my Password"
        ' The browser calls ValidateForm first; a false return cancels the submit, so the
        ' server-side click runs only when it returns true.
        ctrl.OnClientClick = "return ValidateForm()"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtnSendOTP() As System.Web.UI.WebControls.Button
        
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button()
        ' Unlike btnSave, this button and the two below carry no client script and post back as
        ' soon as they are clicked.
        Me.btnSendOTP = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "input1 button"
        ctrl.ID = "btnSendOTP"
        ctrl.Text = "Send OTP"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtnOK() As System.Web.UI.WebControls.Button
        
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button()
        Me.btnOK = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "input1 button"
        ctrl.ID = "btnOK"
        ctrl.Text = "Ok"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtnResend() As System.Web.UI.WebControls.Button
        
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button()
        Me.btnResend = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "input1 button"
        ctrl.ID = "btnResend"
        ctrl.Text = "Resend OTP"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhlink1() As System.Web.UI.WebControls.HyperLink
        
        Dim ctrl As System.Web.UI.WebControls.HyperLink
        ctrl = New System.Web.UI.WebControls.HyperLink()
        Me.hlink1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "hlink1"
        ctrl.CssClass = "reLogin"
        ' The ~ prefix resolves to the application root. Target _parent loads the login page into
        ' the parent frame when this page is shown inside one.
        ctrl.NavigateUrl = "~/login.aspx"
        ctrl.Target = "_parent"
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Click here to Re-Login"))
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControllblError() As System.Web.UI.WebControls.Label
        
        Dim ctrl As System.Web.UI.WebControls.Label
        ctrl = New System.Web.UI.WebControls.Label()
        Me.lblError = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblError"
        ctrl.CssClass = "errorMsg"
        ctrl.Text = ""
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControllblMsg() As System.Web.UI.WebControls.Label
        
        Dim ctrl As System.Web.UI.WebControls.Label
        ctrl = New System.Web.UI.WebControls.Label()
        Me.lblMsg = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblMsg"
        ctrl.CssClass = "DisMsg"
        ' With Visible False the label renders no HTML at all until code sets Visible to True on
        ' some request.
        ctrl.Text = "Label"
        ctrl.Visible = False
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhdnSMSForForgotPassword() As System.Web.UI.WebControls.HiddenField
        
        Dim ctrl As System.Web.UI.WebControls.HiddenField
        ctrl = New System.Web.UI.WebControls.HiddenField()
        ' HiddenField takes no skin; its Value is sent to the browser and comes back on postback,
        ' so both client script and server code can read it.
        Me.hdnSMSForForgotPassword = ctrl
        ctrl.ID = "hdnSMSForForgotPassword"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhdnSendNumericPwdToUser() As System.Web.UI.WebControls.HiddenField
        
        Dim ctrl As System.Web.UI.WebControls.HiddenField
        ctrl = New System.Web.UI.WebControls.HiddenField()
        Me.hdnSendNumericPwdToUser = ctrl
        ctrl.ID = "hdnSendNumericPwdToUser"
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlform2() As System.Web.UI.HtmlControls.HtmlForm
        
        Dim ctrl As System.Web.UI.HtmlControls.HtmlForm
        ctrl = New System.Web.UI.HtmlControls.HtmlForm()
        Me.form2 = ctrl
        ctrl.ID = "form2"
        ' Children are added in rendered order with raw markup literals between the controls. Tags
        ' opened in one literal are closed in a later one, so moving or dropping a call breaks the
        ' HTML nesting.
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        ' Segment from offset 556, length 328, ending at 884; it renders just before
        ' lblHeaderNotes.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(556, 328, True))
        Dim __ctrl As System.Web.UI.WebControls.Label
        __ctrl = Me.__BuildControllblHeaderNotes
        __parser.AddParsedSubObject(__ctrl)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(884, 350, True))
        Dim __ctrl1 As System.Web.UI.WebControls.Label
        __ctrl1 = Me.__BuildControllblCompany
        __parser.AddParsedSubObject(__ctrl1)
        ' Begins with a closing strong tag, so lblCompany sits inside a strong element opened in
        ' the resource segment added just before it.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</strong>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        </p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        <div class=""loginRow"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl2 As System.Web.UI.WebControls.TextBox
        __ctrl2 = Me.__BuildControltxtUser
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl3 As System.Web.UI.WebControls.TextBox
        __ctrl3 = Me.__BuildControltxtUserOTP
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl4 = Me.__BuildControllblNotes
        __parser.AddParsedSubObject(__ctrl4)
        ' Closes the row that holds both text boxes and the note, then opens the row for the four
        ' buttons.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        <div class=""loginRow"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl5 As System.Web.UI.WebControls.Button
        __ctrl5 = Me.__BuildControlbtnSave
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl6 As System.Web.UI.WebControls.Button
        __ctrl6 = Me.__BuildControlbtnSendOTP
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl7 As System.Web.UI.WebControls.Button
        __ctrl7 = Me.__BuildControlbtnOK
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl8 As System.Web.UI.WebControls.Button
        __ctrl8 = Me.__BuildControlbtnResend
        __parser.AddParsedSubObject(__ctrl8)
        ' Closes the button row and opens a third loginRow for the re-login link.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        <div class=""loginRow"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl9 As System.Web.UI.WebControls.HyperLink
        __ctrl9 = Me.__BuildControlhlink1
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        "))
        Dim __ctrl10 As System.Web.UI.WebControls.Label
        __ctrl10 = Me.__BuildControllblError
        __parser.AddParsedSubObject(__ctrl10)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        "))
        Dim __ctrl11 As System.Web.UI.WebControls.Label
        __ctrl11 = Me.__BuildControllblMsg
        __parser.AddParsedSubObject(__ctrl11)
        ' Adds the fixed password note, then closes three enclosing divs opened in earlier markup.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        <p class=""note"">* We recommend to change your password on regular basis.</p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            "))
        Dim __ctrl12 As System.Web.UI.WebControls.HiddenField
        ' Both hidden fields sit outside those divs but still inside the form, so their values
        ' post back with it.
        __ctrl12 = Me.__BuildControlhdnSMSForForgotPassword
        __parser.AddParsedSubObject(__ctrl12)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            "))
        Dim __ctrl13 As System.Web.UI.WebControls.HiddenField
        __ctrl13 = Me.__BuildControlhdnSendNumericPwdToUser
        __parser.AddParsedSubObject(__ctrl13)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "        </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    "))
        Return ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Sub __BuildControlTree(ByVal __ctrl As forgotpass_aspx)
        ' View state is encrypted on every request of this page, whether or not any control asks
        ' for it.
        __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always
        ' The scroll position is posted back and restored after the page reloads.
        __ctrl.MaintainScrollPositionOnPostBack = True
        ' Called before any child control is built, so a culture set by an override of
        ' InitializeCulture applies to all of them.
        Me.InitializeCulture
        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlHead
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)))
        ' The head is added before the body literal and the form, so it renders ahead of the body.
        __ctrl1 = Me.__BuildControl__control2
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlForm
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<body>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    "))
        __ctrl2 = Me.__BuildControlform2
        __parser.AddParsedSubObject(__ctrl2)
        ' Last segment: offset 1234, length 358, ending at 1592; it renders after the form.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1234, 358, True))
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize
        ' Must run before __BuildControlTree, because each CreateResourceBasedLiteralControl call
        ' reads from this resource. It relies on the constructor having already filled
        ' __stringResource.
        Me.SetStringResourcePointer(Global.ASP.forgotpass_aspx.__stringResource, 0)
        Me.__BuildControlTree(Me)
        ' Registers the .aspx and .vb paths collected in the constructor as dependencies of this
        ' page.
        Me.AddWrappedFileDependencies(Global.ASP.forgotpass_aspx.__fileDependencies)
        ' Request validation is off for this page, so ASP.NET does not reject posted fields such
        ' as txtUser when they contain markup-like text.
        Me.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -870797178
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        ' Page.ProcessRequest drives the whole page life cycle, including FrameworkInitialize and
        ' the button click events.
        MyBase.ProcessRequest(context)
    End Sub
    
    ''' <summary>
    ''' Shared by all instances; set to True after the first constructor has loaded the two shared
    ''' values below.
    ''' </summary>
    Private Shared __initialized As Boolean
    
    Private Shared __stringResource As Object
    
    Private Shared __fileDependencies As Object
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Sub New()
        MyBase.New
        ' Relative and ~ URLs on this page are resolved against this path.
        Me.AppRelativeVirtualPath = "~/forgotPass.aspx"
        ' Only the first instance reads the resource and builds the dependency list; later
        ' instances reuse the shared values.
        If Not Global.ASP.forgotpass_aspx.__initialized Then
            Global.ASP.forgotpass_aspx.__stringResource = Me.ReadStringResource
            ' VB array bounds are inclusive, so String(1) holds two entries, at indexes 0 and 1.
            Dim dependencies As String() = New String(1) {}
            dependencies(0) = "~/forgotPass.aspx"
            dependencies(1) = "~/forgotPass.aspx.vb"
            Global.ASP.forgotpass_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            Global.ASP.forgotpass_aspx.__initialized = True
        End If
    End Sub
End Class
End Namespace
