Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class login_aspx
        Inherits Global.Login

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Login.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(7) As String
                dependencies(0) = "~/Login.aspx"
                dependencies(1) = "~/Login.aspx.vb"
                dependencies(2) = "~/UserControls/UserAgreement.ascx"
                dependencies(3) = "~/UserControls/UserAgreement.ascx.cs"
                dependencies(4) = "~/UserControls/PrivacyPolicy.ascx"
                dependencies(5) = "~/UserControls/PrivacyPolicy.ascx.cs"
                dependencies(6) = "~/UserControls/Disclaimer.ascx"
                dependencies(7) = "~/UserControls/Disclaimer.ascx.cs"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlMeta
            Dim ctrl As New HtmlMeta()
            ctrl.Name = "google"
            ctrl.Content = "notranslate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim ctrl As New HtmlMeta()
            CType(ctrl, IAttributeAccessor).SetAttribute("http-equiv", "Content-Language")
            ctrl.Content = "en"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlMeta
            Dim ctrl As New HtmlMeta()
            ctrl.Name = "viewport"
            ctrl.Content = "width=device-width, initial-scale=1, maximum-scale=1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "navbar_files/bootstrap.css?v=5.0"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "navbar_files/fontawesome.min.css?v=5.0"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "navbar_files/login.css?v=6.0"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "navbar_files/common.css?v=7.2"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Login Page"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Head1 = ctrl
            ctrl.ID = "Head1"
            Dim metaGoogle As HtmlMeta = __BuildControl__control2()
            Dim metaLanguage As HtmlMeta
            Dim metaViewport As HtmlMeta
            Dim linkBootstrap As HtmlLink
            Dim linkFontAwesome As HtmlLink
            Dim linkLogin As HtmlLink
            Dim linkCommon As HtmlLink
            Dim pageTitle As HtmlTitle
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(metaGoogle)
            metaLanguage = __BuildControl__control3()
            parser.AddParsedSubObject(metaLanguage)
            metaViewport = __BuildControl__control4()
            parser.AddParsedSubObject(metaViewport)
            linkBootstrap = __BuildControl__control5()
            parser.AddParsedSubObject(linkBootstrap)
            linkFontAwesome = __BuildControl__control6()
            parser.AddParsedSubObject(linkFontAwesome)
            linkLogin = __BuildControl__control7()
            parser.AddParsedSubObject(linkLogin)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "    <script src=""navbar_files/jquery-3.2.1.min.js?v=5.0"" type=""text/javascript""></script>" & vbCrLf & "    <script src=""navbar_files/SpineLapp.js?v=5.0"" type=""text/javascript""></script>" & vbCrLf & "    "))
            linkCommon = __BuildControl__control8()
            parser.AddParsedSubObject(linkCommon)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 10283, True))
            pageTitle = __BuildControl__control9()
            parser.AddParsedSubObject(pageTitle)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblLoginTitle() As Label
            Dim ctrl As New Label()
            lblLoginTitle = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblLoginTitle"
            ctrl.Text = "Spine HR Login"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlclLogo() As HtmlImage
            Dim ctrl As New HtmlImage()
            clLogo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "clLogo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 250px; height: 65px")
            ctrl.Alt = "Logo"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldpComp() As DropDownList
            Dim ctrl As New DropDownList()
            dpComp = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "dpComp"
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmpnyId")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "border: none")
            ctrl.CssClass = "input100 empCodeDD has-val"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCompCode() As TextBox
            Dim ctrl As New TextBox()
            txtCompCode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtCompCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("data-placeholder", "Company Code")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input100 has-val")
            ctrl.MaxLength = 10
            ctrl.ValidationGroup = "ValidPass"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluserid() As TextBox
            Dim ctrl As New TextBox()
            userid = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "userid"
            ctrl.CssClass = "input100 has-val"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlpwd() As TextBox
            Dim ctrl As New TextBox()
            pwd = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "pwd"
            ctrl.TextMode = TextBoxMode.Password
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input100 has-val")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCaptchaCode() As TextBox
            Dim ctrl As New TextBox()
            txtCaptchaCode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtCaptchaCode"
            ctrl.Width = New Unit(100.0R, UnitType.Pixel)
            ctrl.MaxLength = 8
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimageCaptcha() As System.Web.UI.WebControls.Image
            Dim ctrl As New System.Web.UI.WebControls.Image()
            imageCaptcha = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imageCaptcha"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgBtnRefreshCaptcha() As ImageButton
            Dim ctrl As New ImageButton()
            imgBtnRefreshCaptcha = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgBtnRefreshCaptcha"
            ctrl.Height = New Unit(18.0R, UnitType.Pixel)
            ctrl.ToolTip = "Regenerate Captcha Code"
            ctrl.ImageUrl = "~/images/resend.png"
            ctrl.AlternateText = "Refresh"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(__ctrl As Control)
            Dim captchaText As TextBox
            Dim captchaImage As System.Web.UI.WebControls.Image
            Dim refreshButton As ImageButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10283, 556, True))
            captchaText = __BuildControltxtCaptchaCode()
            parser.AddParsedSubObject(captchaText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </div>" & vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""padding-left: 5px;"">" & vbCrLf & "                                                    "))
            captchaImage = __BuildControlimageCaptcha()
            parser.AddParsedSubObject(captchaImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""padding-left: 5px;"">" & vbCrLf & "                                                    "))
            refreshButton = __BuildControlimgBtnRefreshCaptcha()
            parser.AddParsedSubObject(refreshButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    </fieldset>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdatePanelCaptcha() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updatePanelCaptcha = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            ctrl.ID = "updatePanelCaptcha"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlpnlCaptcha() As Panel
            Dim ctrl As New Panel()
            pnlCaptcha = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "pnlCaptcha"
            Dim captchaPanel As UpdatePanel
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            captchaPanel = __BuildControlupdatePanelCaptcha()
            parser.AddParsedSubObject(captchaPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnLogin() As Button
            Dim ctrl As New Button()
            btnLogin = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnLogin"
            ctrl.CssClass = "login100-form-btn"
            ctrl.Text = "Login"
            ctrl.OnClientClick = "return ValidateForm()"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCandidateLogin() As Button
            Dim ctrl As New Button()
            btnCandidateLogin = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.CssClass = "button buttonBlue"
            ctrl.ID = "btnCandidateLogin"
            ctrl.Text = "Candidate Login"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 10px;background: chocolate !important; font-size:15px; border-bottom: chocolate !important; color:white; width:100%; height:45%;border-radius:25px; margin-right:0px; padding-bottom:12px; padding-top:12px;")
            ctrl.Visible = False
            AddHandler ctrl.Click, AddressOf Me.btnCandidateLogin_Click
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnGoogle() As ImageButton
            Dim ctrl As New ImageButton()
            btnGoogle = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "images/google.png"
            ctrl.ID = "btnGoogle"
            ctrl.CssClass = "external-signin"
            ctrl.AlternateText = "Sign in with Google"
            AddHandler ctrl.Click, AddressOf Me.GoogleBtn_Click
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAzureAD() As ImageButton
            Dim ctrl As New ImageButton()
            btnAzureAD = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "images/microsoftlogo.png"
            ctrl.ID = "btnAzureAD"
            ctrl.CssClass = "external-signinazure"
            ctrl.AlternateText = "Sign in with AzureAD"
            AddHandler ctrl.Click, AddressOf Me.btnAzureAD_Click
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlpnlExternalLogin() As Panel
            Dim ctrl As New Panel()
            pnlExternalLogin = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "pnlExternalLogin"
            ctrl.Visible = False
            Dim googleButton As ImageButton
            Dim azureButton As ImageButton
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <p class=""subtitle fancy""><span class=""spnOr"">OR</span></p>" & vbCrLf & "                            <div id=""divExternalLoginIcons"" style=""text-align: center;"">" & vbCrLf & "                                "))
            googleButton = __BuildControlbtnGoogle()
            parser.AddParsedSubObject(googleButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            azureButton = __BuildControlbtnAzureAD()
            parser.AddParsedSubObject(azureButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                " & vbCrLf & "                            </div>" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblErrMsg() As Label
            Dim ctrl As New Label()
            lblErrMsg = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblErrMsg"
            ctrl.CssClass = "warning"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkRememberMe() As CheckBox
            Dim ctrl As New CheckBox()
            chkRememberMe = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkRememberMe"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: normal !important;")
            ctrl.Text = ChrW(&HA0) & "Remember Me"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkForgotPass() As LinkButton
            Dim ctrl As New LinkButton()
            lnkForgotPass = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkForgotPass"
            ctrl.CssClass = "txt2"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Password ?"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkUserAgreement() As LinkButton
            Dim ctrl As New LinkButton()
            lnkUserAgreement = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkUserAgreement"
            ctrl.Text = "User Agreement"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: #271c79 !important;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkUserAgreement_ModalPopupExtender() As AjaxControlToolkit.ModalPopupExtender
            Dim ctrl As New AjaxControlToolkit.ModalPopupExtender()
            lnkUserAgreement_ModalPopupExtender = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkUserAgreement_ModalPopupExtender"
            ctrl.DynamicServicePath = ""
            ctrl.Enabled = True
            ctrl.TargetControlID = "lnkUserAgreement"
            ctrl.BackgroundCssClass = "modalBackground"
            ctrl.PopupControlID = "PanelUA"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkPrivacyPolicy() As LinkButton
            Dim ctrl As New LinkButton()
            lnkPrivacyPolicy = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkPrivacyPolicy"
            ctrl.Text = "Privacy Policy"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: #271c79 !important;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkPrivacyPolicy_ModalPopupExtender() As AjaxControlToolkit.ModalPopupExtender
            Dim ctrl As New AjaxControlToolkit.ModalPopupExtender()
            lnkPrivacyPolicy_ModalPopupExtender = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkPrivacyPolicy_ModalPopupExtender"
            ctrl.DynamicServicePath = ""
            ctrl.Enabled = True
            ctrl.TargetControlID = "lnkPrivacyPolicy"
            ctrl.BackgroundCssClass = "modalBackground"
            ctrl.PopupControlID = "PanelPP"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkDisclaimer() As LinkButton
            Dim ctrl As New LinkButton()
            lnkDisclaimer = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkDisclaimer"
            ctrl.Text = "Disclaimer"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: #271c79 !important;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkDisclaimer_ModalPopupExtender() As AjaxControlToolkit.ModalPopupExtender
            Dim ctrl As New AjaxControlToolkit.ModalPopupExtender()
            lnkDisclaimer_ModalPopupExtender = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkDisclaimer_ModalPopupExtender"
            ctrl.DynamicServicePath = ""
            ctrl.Enabled = True
            ctrl.TargetControlID = "lnkDisclaimer"
            ctrl.BackgroundCssClass = "modalBackground"
            ctrl.PopupControlID = "PanelDIS"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblUserkKey() As Label
            Dim ctrl As New Label()
            lblUserkKey = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblUserkKey"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlloginDiv() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            loginDiv = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "loginDiv"
            Dim passwordText As TextBox
            Dim userAgreementPopup As AjaxControlToolkit.ModalPopupExtender
            Dim privacyPolicyLink As LinkButton
            Dim privacyPolicyPopup As AjaxControlToolkit.ModalPopupExtender
            Dim disclaimerLink As LinkButton
            Dim disclaimerPopup As AjaxControlToolkit.ModalPopupExtender
            Dim userKeyLabel As Label
            Dim captchaPanel As Panel
            Dim loginButton As Button
            Dim candidateButton As Button
            Dim externalPanel As Panel
            Dim errorLabel As Label
            Dim rememberCheck As CheckBox
            Dim forgotLink As LinkButton
            Dim userAgreementLink As LinkButton
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""wrap-input100 validate-input m-b-35"" data-validate=""Enter password"">" & vbCrLf & "                            "))
            passwordText = __BuildControlpwd()
            parser.AddParsedSubObject(passwordText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <span class=""focus-input100"" data-placeholder=""Password""></span>" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            captchaPanel = __BuildControlpnlCaptcha()
            parser.AddParsedSubObject(captchaPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""container-login100-form-btn"">" & vbCrLf & "                            "))
            loginButton = __BuildControlbtnLogin()
            parser.AddParsedSubObject(loginButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                              "))
            candidateButton = __BuildControlbtnCandidateLogin()
            parser.AddParsedSubObject(candidateButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        "))
            externalPanel = __BuildControlpnlExternalLogin()
            parser.AddParsedSubObject(externalPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div style=""height: 25px;"">" & vbCrLf & "                            "))
            errorLabel = __BuildControllblErrMsg()
            parser.AddParsedSubObject(errorLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div>" & vbCrLf & "                            "))
            rememberCheck = __BuildControlchkRememberMe()
            parser.AddParsedSubObject(rememberCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <ul class=""login-more p-t-20"">" & vbCrLf & "                                <li class=""m-b-8""><span class=""txt1"">Forgot </span>" & vbCrLf & "                                    <a href=""#"" class=""txt2"">" & vbCrLf & "                                        "))
            forgotLink = __BuildControllnkForgotPass()
            parser.AddParsedSubObject(forgotLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10839, 522, True))
            userAgreementLink = __BuildControllnkUserAgreement()
            parser.AddParsedSubObject(userAgreementLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            userAgreementPopup = __BuildControllnkUserAgreement_ModalPopupExtender()
            parser.AddParsedSubObject(userAgreementPopup)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    |" & vbCrLf & "                                        "))
            privacyPolicyLink = __BuildControllnkPrivacyPolicy()
            parser.AddParsedSubObject(privacyPolicyLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            privacyPolicyPopup = __BuildControllnkPrivacyPolicy_ModalPopupExtender()
            parser.AddParsedSubObject(privacyPolicyPopup)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    |" & vbCrLf & "                                        "))
            disclaimerLink = __BuildControllnkDisclaimer()
            parser.AddParsedSubObject(disclaimerLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            disclaimerPopup = __BuildControllnkDisclaimer_ModalPopupExtender()
            parser.AddParsedSubObject(disclaimerPopup)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11361, 386, True))
            userKeyLabel = __BuildControllblUserkKey()
            parser.AddParsedSubObject(userKeyLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </ul>" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCurrentPass() As TextBox
            Dim ctrl As New TextBox()
            txtCurrentPass = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtCurrentPass"
            ctrl.TextMode = TextBoxMode.Password
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input100 has-val")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtNewpwd() As TextBox
            Dim ctrl As New TextBox()
            txtNewpwd = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtNewpwd"
            ctrl.TextMode = TextBoxMode.Password
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input100 has-val")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtReEnterpwd() As TextBox
            Dim ctrl As New TextBox()
            txtReEnterpwd = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtReEnterpwd"
            ctrl.TextMode = TextBoxMode.Password
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input100 has-val")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnFirstLogin() As Button
            Dim ctrl As New Button()
            BtnFirstLogin = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnFirstLogin"
            ctrl.CssClass = "login100-form-btn"
            ctrl.Text = "Login"
            ctrl.OnClientClick = "return ValidateFormfirstPass()"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblErrorMsg1() As Label
            Dim ctrl As New Label()
            lblErrorMsg1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblErrorMsg1"
            ctrl.CssClass = "warning"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPwdpolicy() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Pwdpolicy = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "pwdplicyDIV")
            ctrl.ID = "Pwdpolicy"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlfirstPass() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            firstPass = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "firstPass"
            Dim currentPassText As TextBox
            Dim newPassText As TextBox
            Dim reEnterPassText As TextBox
            Dim firstLoginButton As Button
            Dim errorLabel As Label
            Dim policyDiv As HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""wrap-input100 validate-input m-b-35"" data-validate=""Current Password"">" & vbCrLf & "                            "))
            currentPassText = __BuildControltxtCurrentPass()
            parser.AddParsedSubObject(currentPassText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11747, 270, True))
            newPassText = __BuildControltxtNewpwd()
            parser.AddParsedSubObject(newPassText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12017, 271, True))
            reEnterPassText = __BuildControltxtReEnterpwd()
            parser.AddParsedSubObject(reEnterPassText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <span class=""focus-input100"" data-placeholder=""Re-enter Password""></span>" & vbCrLf & "                        </div>" & vbCrLf & vbCrLf & "                        <div class=""container-login100-form-btn"">" & vbCrLf & "                            "))
            firstLoginButton = __BuildControlBtnFirstLogin()
            parser.AddParsedSubObject(firstLoginButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & vbCrLf & "                        <div class=""padBottom"" style=""height: 25px;"">" & vbCrLf & "                            "))
            errorLabel = __BuildControllblErrorMsg1()
            parser.AddParsedSubObject(errorLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12288, 307, True))
            policyDiv = __BuildControlPwdpolicy()
            parser.AddParsedSubObject(policyDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12595, 318, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "~/images/remove1.png"
            ctrl.AlternateText = "Close"
            ctrl.ToolTip = "Close"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "float: right;width: 25px;")
            AddHandler ctrl.Click, AddressOf Me.otppassClose_Click
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblOTPHeader() As Label
            Dim ctrl As New Label()
            lblOTPHeader = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblOTPHeader"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtOTPPass() As TextBox
            Dim ctrl As New TextBox()
            txtOTPPass = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtOTPPass"
            ctrl.CssClass = "input"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "border: 1px solid #ddd; background-color: white;")
            ctrl.Width = New Unit(120.0R, UnitType.Pixel)
            ctrl.MaxLength = 8
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgbtnOTPResend() As ImageButton
            Dim ctrl As New ImageButton()
            imgbtnOTPResend = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgbtnOTPResend"
            ctrl.AlternateText = "Resend"
            ctrl.ToolTip = "Resend OTP"
            ctrl.Height = New Unit(20.0R, UnitType.Pixel)
            ctrl.ImageUrl = "~/images/resend.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSubmit() As Button
            Dim ctrl As New Button()
            btnSubmit = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnSubmit"
            ctrl.CssClass = "button buttonBlue otpPassSumbitBtn"
            ctrl.OnClientClick = "return validateOTP()"
            ctrl.Text = "Authenticate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblOTPMsg() As Label
            Dim ctrl As New Label()
            lblOTPMsg = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblOTPMsg"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivOtpPass() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divOtpPass = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divOtpPass"
            Dim closeButton As ImageButton
            Dim headerLabel As Label
            Dim otpText As TextBox
            Dim resendButton As ImageButton
            Dim submitButton As Button
            Dim messageLabel As Label
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12913, 286, True))
            closeButton = __BuildControl__control12()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13199, 341, True))
            headerLabel = __BuildControllblOTPHeader()
            parser.AddParsedSubObject(headerLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13540, 592, True))
            otpText = __BuildControltxtOTPPass()
            parser.AddParsedSubObject(otpText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""padding-left: 5px;"">" & vbCrLf & "                                                        "))
            resendButton = __BuildControlimgbtnOTPResend()
            parser.AddParsedSubObject(resendButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14132, 392, True))
            submitButton = __BuildControlbtnSubmit()
            parser.AddParsedSubObject(submitButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14524, 475, True))
            messageLabel = __BuildControllblOTPMsg()
            parser.AddParsedSubObject(messageLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14999, 531, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEnableAutoUpgradation() As HiddenField
            Dim ctrl As New HiddenField()
            hdnEnableAutoUpgradation = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnEnableAutoUpgradation"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnIsMobileMarkInOut() As HiddenField
            Dim ctrl As New HiddenField()
            hdnIsMobileMarkInOut = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnIsMobileMarkInOut"
            ctrl.Value = "0"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnSetOTPAuthentication() As HiddenField
            Dim ctrl As New HiddenField()
            hdnSetOTPAuthentication = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnSetOTPAuthentication"
            ctrl.Value = "N"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhEnSa() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hEnSa = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hEnSa"
            ctrl.Name = "hEnSa"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnUserAgreement() As usercontrols_useragreement_ascx
            Dim ctrl As New usercontrols_useragreement_ascx()
            spnUserAgreement = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "spnUserAgreement"
            ctrl.Visible = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelUA() As Panel
            Dim ctrl As New Panel()
            PanelUA = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelUA"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none")
            ctrl.ScrollBars = ScrollBars.Auto
            ctrl.CssClass = "modalPopup"
            Dim userAgreement As usercontrols_useragreement_ascx
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            userAgreement = __BuildControlspnUserAgreement()
            parser.AddParsedSubObject(userAgreement)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnPrivacyPolicy() As usercontrols_privacypolicy_ascx
            Dim ctrl As New usercontrols_privacypolicy_ascx()
            spnPrivacyPolicy = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "spnPrivacyPolicy"
            ctrl.Visible = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelPP() As Panel
            Dim ctrl As New Panel()
            PanelPP = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelPP"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none")
            ctrl.ScrollBars = ScrollBars.Auto
            ctrl.CssClass = "modalPopup"
            Dim privacyPolicy As usercontrols_privacypolicy_ascx
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            privacyPolicy = __BuildControlspnPrivacyPolicy()
            parser.AddParsedSubObject(privacyPolicy)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnDisclaimer() As usercontrols_disclaimer_ascx
            Dim ctrl As New usercontrols_disclaimer_ascx()
            spnDisclaimer = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "spnDisclaimer"
            ctrl.Visible = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelDIS() As Panel
            Dim ctrl As New Panel()
            PanelDIS = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelDIS"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none")
            ctrl.ScrollBars = ScrollBars.Auto
            ctrl.CssClass = "modalPopup"
            Dim disclaimer As usercontrols_disclaimer_ascx
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            disclaimer = __BuildControlspnDisclaimer()
            parser.AddParsedSubObject(disclaimer)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(__ctrl As Control)
            Dim titleLabel As Label
            Dim mobileMarkField As HiddenField
            Dim otpAuthField As HiddenField
            Dim enSaField As HtmlInputHidden
            Dim userAgreementPanel As Panel
            Dim privacyPolicyPanel As Panel
            Dim disclaimerPanel As Panel
            Dim logoImage As HtmlImage
            Dim companyList As DropDownList
            Dim companyCodeText As TextBox
            Dim userText As TextBox
            Dim loginSection As HtmlGenericControl
            Dim firstPassSection As HtmlGenericControl
            Dim otpSection As HtmlGenericControl
            Dim autoUpgradeField As HiddenField
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <span class=""login100-form-title p-b-12"">" & vbCrLf & "                        "))
            titleLabel = __BuildControllblLoginTitle()
            parser.AddParsedSubObject(titleLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </span><span style=""display: block; text-align: center"">" & vbCrLf & "                        "))
            logoImage = __BuildControlclLogo()
            parser.AddParsedSubObject(logoImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                    </span>" & vbCrLf & "                    <div class=""wrap-input100 validate-input m-t-40 m-b-35"">" & vbCrLf & "                        "))
            companyList = __BuildControldpComp()
            parser.AddParsedSubObject(companyList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            companyCodeText = __BuildControltxtCompCode()
            parser.AddParsedSubObject(companyCodeText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <span class=""focus-input100"" data-placeholder=""Company Code""></span>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""wrap-input100 validate-input m-b-35"" data-validate=""Enter username"">" & vbCrLf & "                        "))
            userText = __BuildControluserid()
            parser.AddParsedSubObject(userText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <span class=""focus-input100"" data-placeholder=""User name""></span>" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            loginSection = __BuildControlloginDiv()
            parser.AddParsedSubObject(loginSection)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    "))
            firstPassSection = __BuildControlfirstPass()
            parser.AddParsedSubObject(firstPassSection)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            otpSection = __BuildControldivOtpPass()
            parser.AddParsedSubObject(otpSection)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            autoUpgradeField = __BuildControlhdnEnableAutoUpgradation()
            parser.AddParsedSubObject(autoUpgradeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            mobileMarkField = __BuildControlhdnIsMobileMarkInOut()
            parser.AddParsedSubObject(mobileMarkField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            otpAuthField = __BuildControlhdnSetOTPAuthentication()
            parser.AddParsedSubObject(otpAuthField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            enSaField = __BuildControlhEnSa()
            parser.AddParsedSubObject(enSaField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
            userAgreementPanel = __BuildControlPanelUA()
            parser.AddParsedSubObject(userAgreementPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                " & vbCrLf & "                        "))
            privacyPolicyPanel = __BuildControlPanelPP()
            parser.AddParsedSubObject(privacyPolicyPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                " & vbCrLf & "                        "))
            disclaimerPanel = __BuildControlPanelDIS()
            parser.AddParsedSubObject(disclaimerPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As PostBackTrigger
            Dim trigger As New PostBackTrigger()
            trigger.ControlID = "btnLogin"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(__ctrl As UpdatePanelTriggerCollection)
            Dim trigger As PostBackTrigger = __BuildControl__control14()
            __ctrl.Add(trigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            ctrl.ID = "UpdatePanel1"
            __BuildControl__control13(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As New HtmlForm()
            form1 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "login100-form validate-form")
            ctrl.ID = "form1"
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Dim scriptManager As ScriptManager
            Dim mainPanel As UpdatePanel
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            scriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            mainPanel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(mainPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As login_aspx)
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always
            __ctrl.MaintainScrollPositionOnPostBack = True
            Me.InitializeCulture()
            Dim pageHead As HtmlHead
            Dim pageForm As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html lang=""en"" xml:lang=""en"" xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            pageHead = __BuildControlHead1()
            parser.AddParsedSubObject(pageHead)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15530, 1628, True))
            pageForm = __BuildControlform1()
            parser.AddParsedSubObject(pageForm)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17158, 4666, True))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -615900692
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
