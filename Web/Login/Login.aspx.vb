Imports System.Xml
Imports System.Configuration
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Configuration
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports WebConnection

Partial Public Class Login
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Relative folder name passed to General.GetUserDataPath after an automatic upgrade. If the
    ''' folder it resolves to has no files, company logos are copied into it.
    ''' </summary>
    Private LoginCompanyLogo_DocPath As String = "/CompanyLogo"
    ''' <summary>
    ''' Script template for restoring focus. Page_Load replaces the REQUEST_LASTFOCUS token with the
    ''' encoded id posted in __LASTFOCUS. The 1 ms timeout lets the page finish rendering before
    ''' focus is set, and the try/catch ignores an id that matches no element.
    ''' </summary>
    Private SCRIPT_DOFOCUS As String = "window.setTimeout('DoFocus()',1); function DoFocus() { try { document.getElementById('REQUEST_LASTFOCUS').focus(); } catch (ex) {} }"
    ''' <summary>
    ''' Filled only by the Google branch of Page_Load in the same request, then read by
    ''' btnLogin_Click. Page fields do not survive to a later postback, so a real button click
    ''' always sees Nothing here.
    ''' </summary>
    Private objGoogleProfileInfo As GoogleProfileInfo = Nothing
    ''' <summary>
    ''' Filled only by the ADFS branch of Page_Load. btnLogin_Click passes it to GetADFS_MappedField
    ''' to obtain the user code.
    ''' </summary>
    Private objADFSEmpDetails As ADFSEmpDetails = Nothing
    ''' <summary>
    ''' Filled only by the Azure AD branch of Page_Load. Its Email becomes the user code in
    ''' btnLogin_Click.
    ''' </summary>
    Private objAzureADProfileInfo As AzureADProfileInfo = Nothing
    ''' <summary>
    ''' True only when Page_Load has just completed an external sign-in and calls btnLogin_Click
    ''' itself. On an ordinary Login click it stays False, so the typed user id and password are
    ''' used.
    ''' </summary>
    Private externalLogin As Boolean = False
    ''' <summary>
    ''' One of "google", "adfs" or "AzureAD". btnLogin_Click picks the matching profile object by
    ''' comparing this value exactly.
    ''' </summary>
    Private externalLoginSource As String = String.Empty

    ''' <summary>
    ''' Runs on every request, but everything inside the Not IsPostBack block runs only on the first
    ''' GET. On postbacks only the label reset and the module-key refresh happen here before the
    ''' clicked button's handler runs.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' A negative expiry makes the response already stale, so the browser fetches a fresh login
        ' page instead of showing a cached one with old values.
        Response.Expires = -1
        ' Messages are cleared on every request because ViewState would otherwise replay the
        ' previous request's error text.
        lblErrMsg.Text = ""
        lblOTPMsg.Text = String.Empty
        Dim objSoftwareLock As New SoftwareLock.SoftwareLock
        ' The module key is the domain name followed by the serial key. Later handlers read it
        ' back from this label, and from Session("ModuleKey"), when they call ValidateHRMobile.
        lblUserkKey.Text = ReturnDomainName() & objSoftwareLock.SerialKey
        Session("ModuleKey") = ReturnDomainName() & objSoftwareLock.SerialKey
        If Not (IsPostBack) Then

            Dim fromMail As String = ""
            Dim Cp As String = ""
            Dim strTempReqStatus As String = ""

            ' Each web.config routine loads the file as XML and saves it only when something
            ' changed. Three of them also skip work once their UpgradeConfig app setting holds
            ' "1".
            AddWebConfigFileElements600()


            AddWebConfigFileElements602()

            AddWebConfigFileElements603()
            AddWebConfigFileElements603_XFrame()

            AddWebConfigFileElements603_Azure()
            ' Seeds the stored mobile settings from appSettings only when no row exists yet.
            SaveMobileStdSetting()

            ' Makes the captcha image page reachable without a forms ticket, so it can be shown
            ' before sign-in.
            SaveCaptchaSetting()

            Try
                ' A fresh random key is written only on the first GET, so the hidden field carries
                ' the same key through all later postbacks. DecryptStringAES needs that key to
                ' read pwd and the password-change boxes.
                hEnSa.Value = General.Random16()
                Session("EnableAutoUpgradation") = "N"
                pnlCaptcha.Visible = False
                ' Appending "" turns a missing setting (Nothing) into an empty string, so an
                ' absent key simply means the captcha is off.
                If Convert.ToString(ConfigurationManager.AppSettings("SetCaptchaAuthentication") & "") = "Y" Then
                    fillCapcha()
                    pnlCaptcha.Visible = True
                End If

                ' An e-mail approval link carries three encoded parameters. Each is decoded into a
                ' local, and its raw text is also kept in Session for the approval status page.
                If Request.QueryString.Count > 0 Then
                    If (Not Request.QueryString("emid") Is Nothing) Then
                        fromMail = DecodeData(Request.QueryString("emid"))
                        Session("EMAIL_APR_emid") = Request.QueryString("emid")
                    End If
                    If (Not Request.QueryString("cmp") Is Nothing) Then
                        Cp = DecodeData(Request.QueryString("cmp"))
                        Session("EMAIL_APR_cmp") = Request.QueryString("cmp")
                    End If
                    If (Not Request.QueryString("reqst") Is Nothing) Then
                        strTempReqStatus = DecodeData(Request.QueryString("reqst"))
                        Session("EMAIL_APR_reqst") = Request.QueryString("reqst")
                    End If

                    ' A reset link gets a forms ticket named after the session id and is sent to
                    ' ResetPassword.aspx with the same company parameter. Response.Redirect with
                    ' its default behaviour ends this request, so nothing below runs.
                    If (Not Request.QueryString("reset") Is Nothing) Then
                        System.Web.Security.FormsAuthentication.RedirectFromLoginPage(Session.SessionID, False)
                        Dim CompCode As String = Request.QueryString("reset")
                        Response.Redirect("ResetPassword.aspx?reset=" & CompCode)
                    End If

                    ' The approval flow needs all three decoded values. If any one is empty, the
                    ' Else branch clears every approval key.
                    If fromMail <> "" And Cp <> "" And strTempReqStatus <> "" Then
                        ' Constructing EmpLogin with the company code resolves its database
                        ' provider. An empty Provider means the code is unknown; the link is then
                        ' ignored and the normal login page loads.
                        Dim Ecl As New HRLeave.EmpLogin(Cp)

                        If Ecl.Provider <> "" Then
                            Session("CompanyCode") = Cp
                            Session("Provider") = Ecl.Provider
                            Session("CompanyName") = Ecl.CompanyName
                            Dim objEmailApproveLog As New SpineWorkFlow.EmailApproveLog
                            ' CallFillEmailApproveLog returns True when a log entry matches the
                            ' e-mail id. Its ids are stored encoded, and IsClosed = 1 maps to an
                            ' encoded "true". When no entry is found the request is also treated
                            ' as closed.
                            If (objEmailApproveLog.CallFillEmailApproveLog(fromMail)) Then
                                Session("EMAIL_APR_AppId") = EncodeData(objEmailApproveLog.AppId)
                                Session("EMAIL_APR_WorkModule_id") = EncodeData(objEmailApproveLog.WorkModule_id)
                                Session("EMAIL_APR_AprEmp_code") = EncodeData(objEmailApproveLog.AprEmp_code)
                                If objEmailApproveLog.IsClosed = 1 Then
                                    Session("EMAIL_APR_CLOSED") = EncodeData("true")
                                Else
                                    Session("EMAIL_APR_CLOSED") = EncodeData("false")
                                End If
                            Else
                                Session("EMAIL_APR_CLOSED") = EncodeData("true")
                            End If
                            ' The ticket is issued under the session id so ReqStatus.aspx can be
                            ' opened without a user login. The following Redirect chooses the
                            ' destination.
                            System.Web.Security.FormsAuthentication.RedirectFromLoginPage(Session.SessionID, False)

                            Response.Redirect("ReqStatus.aspx")
                        End If
                    Else
                        ' When the query string has other parameters, all approval keys are
                        ' blanked so values from an earlier link in the same session are not
                        ' carried into this visit.
                        Session("EMAIL_APR_emid") = ""
                        Session("EMAIL_APR_cmp") = ""
                        Session("EMAIL_APR_reqst") = ""
                        Session("EMAIL_APR_AppId") = ""
                        Session("EMAIL_APR_WorkModule_id") = ""
                        Session("EMAIL_APR_AprEmp_code") = ""
                        Session("EMAIL_APR_CLOSED") = ""
                    End If
                End If
            Catch ex As Exception

            End Try
            ' ValidateHRMobile loads the license flags used below (GoogleLogin, isAdIntegration,
            ' Recruitments, isSaasClient, CompsInWeb). Its Boolean result is checked later, before
            ' the remember-me and external-login steps.
            Dim objSelmeZo1 As New SelmeZo.SelmeZo
            objSelmeZo1.ValidateHRMobile(Session("ModuleKey"))
            ' Walks the control tree and adds onfocus handlers that record the focused control in
            ' __LASTFOCUS. CheckLicence then sets lblErrMsg and may disable btnLogin. The startup
            ' script encodes the posted id as JavaScript string content before inserting it into
            ' the focus template.
            ResetFocus(Page)

            ' The external-login panel appears when either provider is licensed. Each provider's
            ' own button is then shown or hidden separately below.
            If ((objSelmeZo1.GoogleLogin = True) Or (objSelmeZo1.isAdIntegration = True)) Then
                pnlExternalLogin.Visible = True
            Else
                pnlExternalLogin.Visible = False
            End If

            If objSelmeZo1.GoogleLogin = True Then
                btnGoogle.Visible = True
            Else
                btnGoogle.Visible = False
            End If

            If objSelmeZo1.isAdIntegration = True Then
                btnAzureAD.Visible = True
            Else
                btnAzureAD.Visible = False
            End If
            ' The candidate login button is offered only when the license includes recruitments.
            If objSelmeZo1.Recruitments = True Then
                btnCandidateLogin.Visible = True
            Else
                btnCandidateLogin.Visible = False
            End If

            ' check for mandatory licence error

            CheckLicence()

            ' end of mandatory licence code
            ScriptManager.RegisterStartupScript(Me, GetType(Login), "ScriptDoFocus", SCRIPT_DOFOCUS.Replace("REQUEST_LASTFOCUS", HttpUtility.JavaScriptStringEncode(Request("__LASTFOCUS"))), True)

            ' Compares the culture short date with a month/day/year string built without leading
            ' zeros. For month 3, day 7, year Y the built text is 3/7/Y. A culture whose short
            ' pattern gives 07/03/Y fails the check and disables login.
            Dim CurrentDate As String = Today.Date.ToShortDateString
            Dim SystemDate As String = Today.Month.ToString & "/" & Today.Day.ToString & "/" & Today.Year.ToString
            If CurrentDate <> SystemDate Then
                lblErrMsg.Text = "Date Setting of server is not proper " & Today.Date.ToShortDateString
                btnLogin.Enabled = False
            End If

            Dim alEmp As New HRLeave.EmpLogin("")
            Dim tableColList As DataSet

            Dim adFilter As New SpineHREss.ESSDataFilter("")
            ' A non-empty shared GErrorMsg is shown with a DBAdmin note and then reset, so the
            ' message is reported only once.
            If SpineCommon.GlobalFunctions.GErrorMsg <> "" Then
                lblErrMsg.Text = SpineCommon.GlobalFunctions.GErrorMsg & " ( For DBAdmin )"
                SpineCommon.GlobalFunctions.GErrorMsg = ""
            End If

            ' ReturnWebSetup supplies the theme, the login title and the ShowCompanyCodeList
            ' switch used below.
            Dim webUp As New HRUserSetup.WebSetUp
            webUp.ReturnWebSetup()
            Session("SpineThemeId") = webUp.ApplicationTheme

            If objSelmeZo1.isSaasClient Then
                hdnEnableAutoUpgradation.Value = "Y"
            End If


            Session("EnableAutoUpgradation") = hdnEnableAutoUpgradation.Value

            ' Column 0 of the first table holds the company codes. A Nothing result and an empty
            ' table set different messages below.
            tableColList = alEmp.GetCompanyCodeList()
            Dim CompCode2 As String = ""
            ' "Y" shows a dropdown of all companies; otherwise the user types the code into
            ' txtCompCode.
            If (webUp.ShowCompanyCodeList = "Y") Then
                dpComp.Visible = True
                txtCompCode.Visible = False
                If Not tableColList Is Nothing Then
                    dpComp.Items.Clear()
                    If tableColList.Tables.Count > 0 Then
                        Dim iCompCode As Integer
                        For iCompCode = 0 To tableColList.Tables(0).Rows.Count - 1
                            dpComp.Items.Add(tableColList.Tables(0).Rows(iCompCode)(0))
                        Next
                    Else
                        lblErrMsg.Text = "Failed to connect source database. Contact your software vendor."
                    End If
                Else
                    lblErrMsg.Text = "Companies are not defined. Contact your software vendor."
                End If

                ' The last company used comes from the CompCode cookie. Its value is HTML-encoded
                ' before being placed in the control.
                If Not Request.Cookies("CompCode") Is Nothing Then
                    dpComp.Text = Server.HtmlEncode(Request.Cookies("CompCode").Value)
                End If

                ' Each first load with a non-empty company pushes the cookie expiry another 10
                ' days forward.
                If dpComp.Text <> "" Then
                    Response.Cookies("CompCode").Value = dpComp.Text
                    Response.Cookies("CompCode").Expires = System.DateTime.Now.AddDays(10)
                End If
                CompCode2 = dpComp.Text
            Else
                dpComp.Visible = False
                txtCompCode.Visible = True

                If Not Request.Cookies("CompCode") Is Nothing Then
                    txtCompCode.Text = Server.HtmlEncode(Request.Cookies("CompCode").Value)
                End If

                ' Same 10-day cookie refresh for the typed company code, using the trimmed text.
                If txtCompCode.Text.Trim() <> "" Then
                    Response.Cookies("CompCode").Value = txtCompCode.Text.Trim()
                    Response.Cookies("CompCode").Expires = System.DateTime.Now.AddDays(10)
                End If
                CompCode2 = txtCompCode.Text
            End If


            Dim webupTemp As New HRUserSetup.PayslipUserSetUp
            If (CompCode2 <> "") Then
                Try
                    ' For the remembered company, loads its mobile settings to decide whether the
                    ' company and user fields may be edited. Any failure leaves the fields
                    ' enabled.
                    Dim alEmp4 As New HRLeave.EmpLogin(CompCode2)
                    Dim UpPayTemp As New HRUserSetup.PayslipUserSetUp(alEmp4.Provider)
                    UpPayTemp.GetHRMobileSett()

                    ' Fields are re-enabled first, so they are locked only when the current
                    ' settings say so.
                    dpComp.Enabled = True
                    txtCompCode.Enabled = True
                    userid.Enabled = True
                    ' With DoNotAllowToModifyCCAndUN = "Y" and a UserName cookie present, the
                    ' decoded user name is filled in and the company fields are locked.
                    If Convert.ToString(UpPayTemp.DoNotAllowToModifyCCAndUN & "") = "Y" Then
                        If Request.Cookies("UserName") IsNot Nothing Then
                            userid.Text = DecodeData(Request.Cookies("UserName").Value)
                            dpComp.Enabled = False
                            txtCompCode.Enabled = False
                            ' The raw class attribute is removed and the disabled style classes
                            ' are applied through CssClass, so only those classes render.
                            txtCompCode.Attributes.Remove("class")
                            txtCompCode.CssClass = "aspNetDisabled input100 has-val"
                            ' The user id box is locked only when the cookie produced a non-blank
                            ' name, so a user with an empty cookie can still type one.
                            If Not userid.Text.Trim() = "" Then
                                userid.Enabled = False
                            End If
                        End If
                    End If

                Catch ex3 As Exception

                End Try
            End If


            Dim isUserDataPathExists As Boolean = False

            ' SetUserDataPath reads Session("Provider") to find the database name. The admin
            ' provider is placed there for this call and removed afterwards, so no provider stays
            ' in Session before a real login.
            webupTemp.MobDocPath = "UserData"
            Session("Provider") = SpineGlobal.GAdminProvider
            SetUserDataPath(objSelmeZo1, webupTemp, isUserDataPathExists)
            Session.Remove("Provider")

            ' Logo settings always come from the admin provider, not from the company the user
            ' picks.
            Dim webUpTemp1 As New HRUserSetup.WebSetUp(SpineGlobal.GAdminProvider)
            webUpTemp1.getMobileSettings()

            If webUpTemp1.MobileLogo <> "" Then
                Try
                    Dim strLogoDBPath As String = ""
                    Dim strActualLogoPath As String = ""
                    Dim strLogoFileName As String = ""


                    strLogoDBPath = webUpTemp1.MobileLogo

                    strLogoFileName = ""

                    If (webUpTemp1.MobileLogo <> "") Then
                        strLogoFileName = System.IO.Path.GetFileName(strLogoDBPath)
                    End If

                    strActualLogoPath = strLogoDBPath
                    ' With common user data, a path containing "https" anywhere is used as the
                    ' image URL unchanged; other paths go through GetImagePath relative to the
                    ' site root. Session("ProviderLogoPath") keeps the raw stored path in both
                    ' branches.
                    If Session("UseCommonUserData") = "Y" Then
                        If strActualLogoPath.Contains("https") = True Then
                            clLogo.Src = Convert.ToString(strActualLogoPath + "")
                        Else
                            clLogo.Src = GetImagePath(Convert.ToString(strActualLogoPath + ""), "", "~/")
                        End If
                        Session("ProviderLogoPath") = strActualLogoPath
                    Else
                        clLogo.Src = GetImagePath(Convert.ToString(strActualLogoPath + ""), "", "~/")

                        Session("ProviderLogoPath") = strActualLogoPath
                    End If
                Catch ex As Exception

                End Try
            Else
                ' With no logo configured, the image is hidden and the stored path cleared, so
                ' later pages see an empty value.
                Session("ProviderLogoPath") = ""
                clLogo.Visible = False
            End If

            ' Falls back to a fixed title when WebLoginTitle is blank.
            lblLoginTitle.Text = IIf(webUp.WebLoginTitle <> "", webUp.WebLoginTitle, "SPINE HR")
            ' Both the first-login password panel and the OTP panel stay hidden until
            ' btnLogin_Click decides one is needed.
            firstPass.Visible = False
            divOtpPass.Visible = False

            ' A failed license check stops here, so neither remembered credentials nor a pending
            ' external login are processed.
            If Not objSelmeZo1.ValidateHRMobile(Session("ModuleKey")) Then
                lblErrMsg.Text = "You are not authorize to run this application, Contact your software vendor."
                Exit Sub
            End If

            Session("SingleSignOn") = "N"

            ' Takes the first character of the runtime version. .NET Framework 4.x reports a
            ' version starting with 4; any other major version only shows a warning.
            Dim tmpVer As String = System.Environment.Version.ToString().Substring(0, 1)

            If tmpVer <> "4" Then
                lblErrMsg.Text = "Please Check Dot Net Framework Version you are running"
            End If

            ' More companies than CompsInWeb allows disables login. For example, with CompsInWeb =
            ' 3 and 4 rows, the button is greyed out.
            If tableColList.Tables.Count > 0 Then
                If tableColList.Tables(0).Rows.Count > objSelmeZo1.CompsInWeb Then
                    lblErrMsg.Text = "Excess company defined. Contact your software vendor."
                    btnLogin.BackColor = Color.FromName("#808080")
                    btnLogin.Enabled = False
                End If
            End If

            ' The remember-me cookie holds the user and password, each encoded and then
            ' URL-encoded, so they are decoded in the reverse order here.
            Dim cookie As HttpCookie = Request.Cookies("SpineMob_Rem")
            If Not cookie Is Nothing Then
                Try
                    userid.Text = DecodeData(HttpUtility.UrlDecode(cookie.Values("SpineMob_Rem_U")))
                    pwd.Text = DecodeData(HttpUtility.UrlDecode(cookie.Values("SpineMob_Rem_C")))
                    ' Setting the value attribute as well as Text pre-fills the box even when it
                    ' renders in password mode, which does not output Text.
                    pwd.Attributes("value") = DecodeData(HttpUtility.UrlDecode(cookie.Values("SpineMob_Rem_C")))
                    ' Rewriting the cookie without expiring it gives it another 365 days from this
                    ' visit.
                    RememberUser(userid.Text.Trim(), pwd.Text.Trim(), False)
                    chkRememberMe.Checked = True
                Catch ex As Exception
                End Try
            End If

            ' A provider name in Session("LoginWith") marks this GET as the return from that
            ' provider. The matching branch reads the provider's response.
            If (Not Session("LoginWith") Is Nothing) Then
                Dim loginWith As String = String.Empty
                loginWith = Convert.ToString(Session("LoginWith") + "")

                Dim GoogleClientId As String = String.Empty
                Dim GoogleClientSecret As String = String.Empty
                Dim GoogleRedirectUrl As String = String.Empty
                Dim AzureADTenantId As String = String.Empty
                Dim AzureADClientId As String = String.Empty
                Dim AzureADClientSecret As String = String.Empty
                Dim AzureADRedirectUrl As String = String.Empty
                Dim AzureADRedirectLogoutUrl As String = String.Empty

                Dim objHomePageComp As New SpineHREss.HomePageComp()
                Dim dtAuthConfig As New DataTable()
                ' Row 0 of the authentication config supplies client ids, secrets and the mobile
                ' redirect URLs. With no row, all values stay empty.
                dtAuthConfig = objHomePageComp.GetAuthenticationConfig()


                If Not dtAuthConfig Is Nothing AndAlso dtAuthConfig.Rows.Count > 0 Then
                    GoogleClientId = Convert.ToString(dtAuthConfig.Rows(0)("GoogleClientId") & "")
                    GoogleClientSecret = Convert.ToString(dtAuthConfig.Rows(0)("GoogleClientSecret") & "")
                    GoogleRedirectUrl = Convert.ToString(dtAuthConfig.Rows(0)("GoogleRedirectUrlForMobile") & "")

                    AzureADTenantId = Convert.ToString(dtAuthConfig.Rows(0)("AzureADTenantId") & "")
                    AzureADClientId = Convert.ToString(dtAuthConfig.Rows(0)("AzureADClientId") & "")
                    AzureADClientSecret = Convert.ToString(dtAuthConfig.Rows(0)("AzureADClientSecret") & "")
                    AzureADRedirectUrl = Convert.ToString(dtAuthConfig.Rows(0)("AzureADRedirectUrlForMobile") & "")
                    AzureADRedirectLogoutUrl = Convert.ToString(dtAuthConfig.Rows(0)("AzureADRedirectLogoutUrlForMobile") & "")
                End If

                Dim objExternalLogin As New ExternalLogin()

                ' The match is exact and case-sensitive: "google", "adfs", "AzureAD". "facebook",
                ' or any other value, does nothing.
                Select Case loginWith
                    Case "google"
                        ' When the provider call succeeds, the source flag and externalLogin are
                        ' set and btnLogin_Click runs inside this GET. It then uses the returned
                        ' e-mail in place of typed credentials. A failure only shows the
                        ' provider's error text, when there is one.
                        objGoogleProfileInfo = objExternalLogin.FetchUserSocialDetail("google", GoogleClientId, GoogleClientSecret, GoogleRedirectUrl)
                        If Not objGoogleProfileInfo Is Nothing Then
                            If objGoogleProfileInfo.isSuccess = True Then
                                externalLoginSource = "google"
                                externalLogin = True
                                btnLogin_Click(sender, e)
                            Else
                                If objGoogleProfileInfo.errMsg <> String.Empty Then
                                    lblErrMsg.Text = objGoogleProfileInfo.errMsg
                                End If
                            End If
                        Else

                        End If
                    Case "adfs"
                        ' ADFS reads its own response and needs none of the configuration values
                        ' read above.
                        objADFSEmpDetails = objExternalLogin.FetchADFSEmpDetails

                        If Not objADFSEmpDetails Is Nothing Then
                            If objADFSEmpDetails.isSuccess = True Then
                                externalLoginSource = "adfs"
                                externalLogin = True
                                btnLogin_Click(sender, e)
                            Else
                                If objADFSEmpDetails.errMsg <> String.Empty Then
                                    lblErrMsg.Text = objADFSEmpDetails.errMsg
                                End If
                            End If
                        Else
                        End If
                        If lblErrMsg.Text.Trim() <> String.Empty Then
                        End If

                    Case "AzureAD"
                        ' Azure AD needs the tenant, client id, secret and redirect URL. On
                        ' success, btnLogin_Click runs with the returned e-mail as the user code.
                        objAzureADProfileInfo = objExternalLogin.FetchUserForAzureAD("AzureAD", AzureADTenantId, AzureADClientId, AzureADClientSecret, AzureADRedirectUrl)
                        If Not objAzureADProfileInfo Is Nothing Then
                            If objAzureADProfileInfo.isSuccess = True Then
                                externalLoginSource = "AzureAD"
                                externalLogin = True
                                btnLogin_Click(sender, e)
                            Else
                                If objAzureADProfileInfo.errMsg <> String.Empty Then
                                    lblErrMsg.Text = objAzureADProfileInfo.errMsg
                                End If
                            End If
                        Else

                        End If
                    Case "facebook"
                End Select
            End If
        End If

    End Sub


    ''' <summary>
    ''' Tries a login through a chain of gates, each of which sets lblErrMsg and exits on failure.
    ''' Order: license and version, captcha, database connection, active-user limit, session check,
    ''' credential check, then role, date, mobile access, onboarding, user-data folder, upgrade and
    ''' leaving date. Page_Load also calls it directly after an external sign-in.
    ''' </summary>
    Protected Sub btnLogin_Click(sender As Object, e As System.EventArgs) Handles btnLogin.Click
        Dim str As String = ""
        Dim objValidator As SpineValidators = New SpineValidators()
        Dim rawText As String = ""
        Dim objSelmeZo As New SelmeZo.SelmeZo
        Dim angle As String = ""
        ' These Session values are reset on every attempt, so flags from an earlier external
        ' sign-in cannot carry into a password login.
        Session("KeyOwner") = "MobileKey"
        Session("IsWebupgrade") = "N"
        Session("IsWebPayrollDB") = False
        Session("ExternalLogin") = False
        Session("ExternalLoginSource") = String.Empty

        If Not objSelmeZo.ValidateHRMobile(Session("ModuleKey")) Then
            lblErrMsg.Text = "You are not authorize to run this application, Contact your software vendor."
            Exit Sub
        End If

        ' A second license check, for the web version; it has its own message.
        If Not objSelmeZo.ValidateVer609_Mobile() Then
            lblErrMsg.Text = "You are not authorize to run this application [Web Version], Contact your software vendor."
            Exit Sub
        End If

        ' Stored for StartAutoApplicationUpgrade, which passes it to AllowUpgrade.
        Session("UserKey") = lblUserkKey.Text

        ' When CheckLicence fails, any message it already set is kept. "Need Subscription." is
        ' used only when it left the label empty.
        If (CheckLicence() = False) Then
            If (lblErrMsg.Text = "") Then
                lblErrMsg.Text = "Need Subscription."
            End If
        Else
            If SpecialCharsForUserName(userid.Text) = False Then
                lblErrMsg.Text = "Special Characters Are Not Allow In User Name."
                Exit Sub
            Else
                ' The password text is URL-unescaped and then HTML-decoded before the check, so
                ' %3C/script%3E and &lt;/script&gt; forms are rejected too.
                If Server.HtmlDecode(System.Uri.UnescapeDataString(pwd.Text)).Contains("</script>") Then
                    lblErrMsg.Text = " '&lt;/script&gt;'  is Not Allow In Password."
                    Exit Sub
                Else
                    ' The captcha is compared only when the feature is on and a code exists in
                    ' Session. The comparison is case-sensitive. A wrong code empties the box and
                    ' draws a new code.
                    If Convert.ToString(ConfigurationManager.AppSettings("SetCaptchaAuthentication") & "") = "Y" Then
                        If Convert.ToString(Session("Captcha") + "").Trim() <> String.Empty Then
                            If txtCaptchaCode.Text.Trim() <> Convert.ToString(Session("Captcha") + "").Trim() Then
                                lblErrMsg.Text = "* Wrong captcha code entered."
                                txtCaptchaCode.Text = String.Empty
                                fillCapcha()

                                Exit Sub
                            End If
                        End If
                    End If

                    'is CompanyCodeList=Y setup in webup table

                    If txtCompCode.Visible = True Then
                        Session("CompanyCode") = txtCompCode.Text
                    Else
                        Session("CompanyCode") = dpComp.Text
                    End If

                    ' The database type from the license is kept in Session for other pages.
                    Session("dtType") = objSelmeZo.UserDatabaseType

                    ' Constructing EmpLogin with the chosen company resolves its provider.
                    ' ConnectDB then tests that connection and reports the failure text through
                    ' erMsg.
                    Dim alEmp As New HRLeave.EmpLogin(Session("CompanyCode"))

                    lblErrMsg.Text = ""
                    Dim ispass As String = ""

                    Dim erMsg As String = String.Empty
                    If Not alEmp.ConnectDB(alEmp.Provider, erMsg) Then
                        lblErrMsg.Text = erMsg
                        Exit Sub
                    End If
                    ' The posted password is decrypted with the hEnSa key from the first GET. An
                    ' empty box leaves ispass empty.
                    If pwd.Text <> "" Then
                        ispass = DecryptStringAES(pwd.Text, hEnSa.Value)
                    End If
                    alEmp.EmpTCode = userid.Text
                    alEmp.Password = ispass
                    alEmp.EmpSessionId = Session.SessionID
                    ' Only a non-empty dropdown text refreshes the company cookie, and the value
                    ' written is the company code held by EmpLogin.
                    If (dpComp.Text <> "") Then
                        Response.Cookies("CompCode").Value = alEmp.CompanyCode
                        Response.Cookies("CompCode").Expires = System.DateTime.Now.AddDays(10)
                    End If

                    If Not alEmp.checkUpgradeNo(Convert.ToString(SpineWorkFlow.WebUpgrade.latestMinor_webversion).Trim()) Then
                        Session("IsWebupgrade") = "Y"
                    End If


                    ' A MaxEmpCount of 0 means no limit. With a limit of 50, 51 active users
                    ' blocks login, while exactly 50 is still allowed.
                    If objSelmeZo.MaxEmpCount > 0 Then
                        Dim intTmp1 As Integer = alEmp.ActiveUserCount()
                        If intTmp1 > objSelmeZo.MaxEmpCount Then
                            lblErrMsg.Text = "Active user exhausted, Contact your software vendor."
                            Exit Sub
                        End If
                    End If

                    If alEmp.ValidateWebVersion(SpineWorkFlow.WebUpgrade.latestMajor_webversion_str, str) = False Then
                        Session("IsWebupgrade") = "Y"
                    End If

                    ' CheckCurrentSession can refuse the login for this session and user; its
                    ' reason comes back in str.
                    If Session("CompanyCode") <> "" Then
                        If alEmp.CheckCurrentSession(str, Session.SessionID, alEmp.EmpTCode, Session("CompanyCode")) = False Then
                            lblErrMsg.Text = str
                            Exit Sub
                        End If
                    End If


                    ' License options for extra columns are passed to EmpLogin before ValidateUser
                    ' runs.
                    If objSelmeZo.AdditionalCol = True Then
                        alEmp.AdditionalCols = True
                    End If
                    If objSelmeZo.chkAddCol150 = True Then
                        alEmp.AdditionalCols150 = True
                    End If

                    alEmp.SysDbType = objSelmeZo.DatabaseType

                    Dim isExternalLogin As Boolean = False
                    ' For an external sign-in, the provider's identity replaces the typed user id
                    ' and the password is cleared. ValidateUser is told to skip the password check
                    ' through isExternalLogin.
                    If externalLogin = True Then

                        If externalLoginSource = "google" And (objGoogleProfileInfo Is Nothing) = False Then
                            alEmp.EmpTCode = objGoogleProfileInfo.email
                        End If

                        If externalLoginSource = "adfs" And (objADFSEmpDetails Is Nothing) = False Then
                            Dim ObjextLoginAdfs As New ExternalLogin()
                            alEmp.EmpTCode = ObjextLoginAdfs.GetADFS_MappedField(objADFSEmpDetails)
                        End If

                        If externalLoginSource = "AzureAD" And (objAzureADProfileInfo Is Nothing) = False Then
                            alEmp.EmpTCode = objAzureADProfileInfo.Email
                        End If
                        Session("ExternalLogin") = True
                        Session("ExternalLoginSource") = externalLoginSource
                        alEmp.Password = String.Empty
                        isExternalLogin = True
                    End If

                    ' ValidateUser returns its failure reason through str. The Else branch at the
                    ' end shows that reason, or a generic message when it is empty.
                    If alEmp.ValidateUser(str, isExternalLogin, False, angle) Then
                        Dim webu As New HRUserSetup.WebSetUp(alEmp.Provider)
                        ' A True result means this module key has been revoked for the company's
                        ' database.
                        If webu.ValidateRemovedKey(Session("ModuleKey")) Then
                            lblErrMsg.Text = "You are already Un-authorize to run this application, Contact your software vendor."
                            Exit Sub
                        End If

                        ' An empty UserType means no role was found for the user, so the login
                        ' stops.
                        If alEmp.UserType = "" Then
                            lblErrMsg.Text = "No roles assign to you. Contact your administrator."
                            Exit Sub
                        Else
                            ' Same server date-format test as in Page_Load, repeated here because
                            ' the button can be posted back after settings change.
                            Dim CurrentDate As String = Today.Date.ToShortDateString
                            Dim SystemDate As String = Today.Month.ToString & "/" & Today.Day.ToString & "/" & Today.Year.ToString
                            If CurrentDate <> SystemDate Then
                                lblErrMsg.Text = "Date Setting of server is not proper " & Today.Date.ToShortDateString
                                btnLogin.Enabled = False
                                Exit Sub
                            Else
                                ' Only a MobiFlag of exactly 1 allows mobile login.
                                If alEmp.MobiFlag <> 1 Then
                                    lblErrMsg.Text = "Your Mobile Login Access is not Activated. "
                                    btnLogin.Enabled = False
                                    Exit Sub
                                Else

                                    If alEmp.NewEmployee Then
                                        lblErrMsg.Text = "Can not login as Onboard Process pending, Please fill the same from HRMS application login."
                                        Exit Sub
                                    Else
                                        ' From here the validated employee's identity and provider
                                        ' are copied into Session for every later page.
                                        Session("EmpCode") = alEmp.Empcode
                                        Session("EmpName") = alEmp.EmpName
                                        Session("EmpTCode") = alEmp.EmpTCode
                                        Session("Provider") = alEmp.Provider

                                        Session("PayrollUser") = "0" 'n0 other capability of this 

                                        ' SetGradeBranchRights must run before the three Check
                                        ' flags below are read, since those flags come from that
                                        ' call.
                                        alEmp.SetGradeBranchRights(1)
                                        Session("CheckUserGrade") = alEmp.CheckUserGrade
                                        Session("CheckUserBranch") = alEmp.CheckUserBranch
                                        Session("CheckUserEmpinfo") = alEmp.CheckUserEmpinfo

                                        Session("EmpGrade") = alEmp.Grade
                                        Session("EmpBranch") = alEmp.Branch
                                        Session("EmpDept") = alEmp.Dept
                                        Session("EmpJoinDate") = alEmp.EmpJoinDate
                                        Session("EmpLeftDate") = alEmp.EmpLeftDate
                                        Session("IsWebPayrollDB") = alEmp.IsWebPayroll


                                        ' Database type "W" always shows a fixed demo company name
                                        ' instead of the stored one.
                                        If objSelmeZo.DatabaseType = "W" Then
                                            Session("CompanyName") = "Demo Company"
                                        Else
                                            Session("CompanyName") = alEmp.CompanyName
                                        End If
                                        Session("CompanyId") = alEmp.CompanyId
                                        Session("UserType") = alEmp.UserType

                                        Session("EmpEmail") = (alEmp.Email & "")
                                        Session("EmpMobile") = (alEmp.EmpMobile & "")
                                        ' A blank nickname falls back to the employee name, and a
                                        ' blank greeting to "Welcome".
                                        Session("NickName") = IIf(alEmp.NickName = "", alEmp.EmpName, alEmp.NickName)
                                        Session("EmpGreet") = IIf(alEmp.EmpGreet = "", "Welcome", alEmp.EmpGreet)
                                        ' The user-setup object uses the provider just stored in
                                        ' Session. The three Get calls load the setup values read
                                        ' below.
                                        Dim webup1 As New HRUserSetup.PayslipUserSetUp(Convert.ToString(Session("Provider") + ""))
                                        webup1.GetOtherWebUserSetup()
                                        webup1.GetHideChangePasswordSetUp()

                                        webup1.GetHRMobileSett()

                                        Dim isUserDataPathExists As Boolean = False
                                        ' Session("Provider") now holds the user's provider, so
                                        ' the user-data path is built from that database's name. A
                                        ' configured common path that does not exist blocks the
                                        ' login.
                                        SetUserDataPath(objSelmeZo, webup1, isUserDataPathExists)

                                        If isUserDataPathExists = False Then
                                            lblErrMsg.Text = "Can not login as User Data Directory does not exist, Contact your system administrator."
                                            Exit Sub
                                        End If

                                        Session("ClientLogo") = webup1.ClientLogo
                                        Session("MarkWebAtten") = alEmp.MarkWebAtten

                                        ' Role-wise restrict and allow flags are loaded for this
                                        ' employee and copied into Session one by one.
                                        alEmp.SetRoleWiseRights(alEmp.Empcode)
                                        Session("RestrictGR") = alEmp.Restrict_role_GR
                                        Session("RestrictBR") = alEmp.Restrict_role_BR
                                        Session("RestrictDEPT") = alEmp.Restrict_role_DEPT
                                        Session("RestrictDIV") = alEmp.Restrict_role_DIV
                                        Session("RestrictGRP") = alEmp.Restrict_role_GRP
                                        Session("RestrictUNIT") = alEmp.Restrict_role_UNIT
                                        Session("RestrictCAT") = alEmp.Restrict_role_CAT
                                        Session("RestrictALL") = alEmp.Restrict_role_ALL

                                        Session("AllowGR") = alEmp.Allow_role_GR
                                        Session("AllowBR") = alEmp.Allow_role_BR
                                        Session("AllowDEPT") = alEmp.Allow_role_DEPT
                                        Session("AllowDIV") = alEmp.Allow_role_DIV
                                        Session("AllowGRP") = alEmp.Allow_role_GRP
                                        Session("AllowUNIT") = alEmp.Allow_role_UNIT
                                        Session("AllowCAT") = alEmp.Allow_role_CAT
                                        Session("AllowALL") = alEmp.Allow_role_ALL

                                        Session("PayLastUpdate") = alEmp.PayLastUpdate.ToString
                                        Session("WebLastUpdate") = alEmp.WebLastUpdate.ToString
                                        Session("WebVer") = alEmp.WebVersion
                                        Session("DbTypeId") = alEmp.DbTypeId

                                        Session("IsMobileMarkInOut") = alEmp.IsMobileMarkInOut

                                        Session("HideChangePasswordOption") = Convert.ToString(webup1.HideChangePasswordOption & "")

                                        ' Removing the dots turns a version such as "6.0.3" into
                                        ' 603, which passes the >= 602 test. Automatic upgrade
                                        ' applies only from that point on.
                                        Dim webversionint As String = SpineWorkFlow.WebUpgrade.latestMajor_webversion_str.Replace(".", "")

                                        If Convert.ToInt32(webversionint) >= 602 Then
                                            If Convert.ToString(Session("IsWebupgrade") + "").Trim() = "Y" Then
                                                If hdnEnableAutoUpgradation.Value = "Y" Then
                                                    ' Runs only when an upgrade is pending and automatic
                                                    ' upgrade was enabled on the first GET. A False
                                                    ' result stops the login with the message set
                                                    ' inside, and success clears the pending flag.
                                                    If Not StartAutoApplicationUpgrade(alEmp.Empcode, Request.UserHostAddress) Then
                                                        Exit Sub
                                                    End If
                                                    Session("IsWebupgrade") = "N"
                                                End If
                                            End If
                                        End If

                                        ' After any automatic upgrade, the database must report at
                                        ' least version 6.0.9. Otherwise login stops, with a
                                        ' default message when ValidateWebVersion gives none.
                                        If alEmp.ValidateWebVersion("6.0.9", str) = False Then
                                            If str = String.Empty Then
                                                str = "System is not upgraded, we are requesting you to login from HRMS portal and try again."
                                            End If
                                            lblErrMsg.Text = str
                                            Exit Sub
                                        End If
                                        ' A leaving date earlier than today blocks the login. A
                                        ' leaving date of today is still allowed.
                                        If (CDate(alEmp.EmpLeftDate) < System.DateTime.Today.Date) Then
                                            lblErrMsg.Text = "Employee is already left, Contact your system administrator."
                                            Exit Sub
                                        Else

                                            ' Two-step settings come from the admin provider. The
                                            ' OTP flag is kept in a hidden field so
                                            ' BtnFirstLogin_Click, on a later postback, knows
                                            ' whether to send an OTP.
                                            Dim webup2 As New HRUserSetup.WebSetUp(SpineGlobal.GAdminProvider)
                                            webup2.Get2StepAuthenticationSettings()
                                            hdnSetOTPAuthentication.Value = Convert.ToString(webup2.SetOTPAuthentication & "")
                                            ' When a password change is due, the company and user
                                            ' fields are locked and the policy text is shown. The
                                            ' login panel is swapped for the change panel, and the
                                            ' title depends on IsFirstTimeLogin.
                                            If alEmp.ValidateForFirstLogin(str) Then
                                                dpComp.Enabled = False
                                                txtCompCode.Enabled = False
                                                userid.Enabled = False
                                                lblLoginTitle.Text = "First Login Password Change"
                                                lblLoginTitle.Text = If(alEmp.IsFirstTimeLogin = False, "Change Password", lblLoginTitle.Text)
                                                ShowPasswordPolicies()
                                                firstPass.Visible = True
                                                loginDiv.Visible = False
                                                Exit Sub
                                            Else

                                                ' Without OTP, the forms ticket is issued now, and
                                                ' RedirectForm below sets the final destination.
                                                ' With OTP, the ticket waits until btnSubmit_Click
                                                ' verifies the code.
                                                If Convert.ToString(webup2.SetOTPAuthentication & "") <> "Y" Then
                                                    System.Web.Security.FormsAuthentication.RedirectFromLoginPage(Session.SessionID, False)
                                                End If
                                                SpineHREss.ESSDataFilter.GetDataFilter(Convert.ToString(Session("Provider") + ""))

                                                ' Records this session id against the employee
                                                ' before the session continues.
                                                alEmp.UpdateSessionID(alEmp.Empcode, Session.SessionID, alEmp.Provider, False)

                                                Dim objAudit As New SpineHREss.ESSDataFilter(Convert.ToString(Session("Provider") + ""))

                                                objAudit.SaveWebStats(Convert.ToInt32(Session("EmpCode")), "~/Login.aspx", "MobLogin", "", True)

                                                ' Checked keeps the user and password cookie for 365
                                                ' days. Unchecked writes the same cookie with a past
                                                ' expiry, so the browser deletes it.
                                                If chkRememberMe.Checked = True Then
                                                    RememberUser(userid.Text.Trim(), ispass.Trim(), False)
                                                Else
                                                    RememberUser(userid.Text.Trim(), ispass.Trim(), True)
                                                End If

                                                ' With the lock setting on, the user name is kept
                                                ' for 365 days. Page_Load reads it to pre-fill and
                                                ' lock the field.
                                                If Convert.ToString(webup1.DoNotAllowToModifyCCAndUN & "") = "Y" Then
                                                    If userid.Text.Trim() <> "" Then
                                                        Response.Cookies("UserName").Value = EncodeData(userid.Text.Trim())
                                                        Response.Cookies("UserName").Expires = System.DateTime.Now.AddDays(365)
                                                    End If
                                                End If

                                                ' Mobile mark in/out is forced off when the
                                                ' attendance setup allows neither mark-in nor
                                                ' mark-out. The hidden field keeps the value for
                                                ' RedirectForm, which may run on the later OTP
                                                ' postback.
                                                Dim isMobileMarkInOut As Integer = Convert.ToInt32(Session("IsMobileMarkInOut"))

                                                webup1.GetAttenSett()
                                                If Not Convert.ToString(webup1.AllowMarkInEmp & "") = "Y" And Not Convert.ToString(webup1.AllowMarkOutEmp & "") = "Y" Then
                                                    isMobileMarkInOut = 0
                                                End If

                                                hdnIsMobileMarkInOut.Value = isMobileMarkInOut.ToString()

                                                ' With OTP on, the code is sent and the OTP panel
                                                ' shown, and navigation waits for btnSubmit_Click.
                                                ' Otherwise RedirectForm navigates now.
                                                If Convert.ToString(webup2.SetOTPAuthentication & "") = "Y" Then
                                                    SendOTPPassword()
                                                    divOtpPass.Visible = True
                                                Else
                                                    RedirectForm()
                                                End If

                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End If

                    Else
                        ' Shows ValidateUser's reason if it gave one, else a generic message. A
                        ' fresh captcha is drawn after every failed credential check.
                        If (str <> "") Then
                            lblErrMsg.Text = str
                            str = ""
                        Else
                            lblErrMsg.Text = "Invalid User login !"

                        End If
                        txtCaptchaCode.Text = String.Empty
                        fillCapcha()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' PreInit runs before Load. On the first GET it applies the myDB setting, validates the
    ''' license and opens the admin connection that Page_Load's setup calls use. The theme is set on
    ''' every request because ASP.NET accepts Page.Theme only in PreInit.
    ''' </summary>
    Protected Sub Page_PreInit(sender As Object, e As System.EventArgs) Handles Me.PreInit
        If Not IsPostBack Then
            Dim objSoftwareLock As New SoftwareLock.SoftwareLock
            Dim ModuleKey As String = ReturnDomainName() & objSoftwareLock.SerialKey

            Dim externConString As Integer = 0

            Dim localConfig = WebConfigurationManager.OpenWebConfiguration("~")
            ' myDB must be numeric, since Convert.ToInt32 raises on any other text. When the
            ' setting is absent, 0 is used.
            If Not IsNothing(localConfig.AppSettings.Settings("myDB")) Then
                externConString = Convert.ToInt32(localConfig.AppSettings.Settings("myDB").Value)
            End If
            Dim objSelmeZo As New SelmeZo.SelmeZo
            objSelmeZo.InternalDBConnector = externConString
            objSelmeZo.ValidateHRMobile(ModuleKey)

            Dim alEmp As New HRLeave.EmpLogin("")
            alEmp.GetAdminConnection(objSelmeZo.DBConnector)
        End If
        ' The theme is set outside the IsPostBack test because the framework needs it on every
        ' request.
        Page.Theme = MobileTheme
    End Sub

    Protected Function ReturnDomainUserName() As String
        Dim str As String = Request.ServerVariables("REMOTE_USER")
        If str = "" Then
            str = Request.ServerVariables("LOGON_USER")
        End If

        Return str.Substring(str.LastIndexOf("\") + 1)
    End Function

    ''' <summary>
    ''' Resolves the company and provider from the typed values, then calls ValidateUser with no
    ''' password; its result is not checked. Finally it issues a FORGOTPASS ticket so
    ''' forgotpass.aspx can be opened.
    ''' </summary>
    Protected Sub lnkForgotPass_Click(sender As Object, e As System.EventArgs) Handles lnkForgotPass.Click
        If txtCompCode.Visible = True Then
            Session("CompanyCode") = txtCompCode.Text.Trim()
        Else
            Session("CompanyCode") = dpComp.Text
        End If

        Dim alEmp As New HRLeave.EmpLogin(Session("CompanyCode"))
        Dim str As String = ""

        alEmp.EmpTCode = userid.Text
        alEmp.EmpSessionId = Session.SessionID
        alEmp.CompanyCode = Session("CompanyCode")
        ' The provider is written to Session both before and after ValidateUser, so the
        ' forgot-password page gets the value as it stands after that call.
        Session("Provider") = alEmp.Provider

        alEmp.ValidateUser(str, False, False, "")

        Session("Provider") = alEmp.Provider

        System.Web.Security.FormsAuthentication.RedirectFromLoginPage("FORGOTPASS", False)

        Response.Redirect("forgotpass.aspx")
    End Sub

    ''' <summary>
    ''' Recursive walk over the whole control tree. TextBox, DropDownList and Button controls get an
    ''' onfocus handler that writes their client id into the __LASTFOCUS hidden field; the startup
    ''' focus script reads that field back.
    ''' </summary>
    Private Sub ResetFocus(ByVal currentControl As Control)
        ' Record the last focused control in __LASTFOCUS.
        If TypeOf currentControl Is TextBox Or TypeOf currentControl _
           Is DropDownList Or TypeOf currentControl Is Button Then
            CType(currentControl, WebControl).Attributes.Add("onfocus", _
                 "try { document.getElementById('__LASTFOCUS').value=this.id} " & "catch(e){}")
        End If
        ' recursive call to add attribute to each ASP.NET Web control
        If (currentControl.HasControls()) Then
            Dim childControl As Control
            For Each childControl In currentControl.Controls
                ResetFocus(childControl)
            Next
        End If
    End Sub

    Protected Sub Page_PreLoad(sender As Object, e As System.EventArgs) Handles Me.PreLoad

    End Sub

    ''' <summary>
    ''' Ensures the requestFiltering denyUrlSequences list in web.config contains remove entries for
    ''' ".." and ":". Unlike the other routines it has no app-setting flag, so it checks on every
    ''' first load and writes only when an entry is absent.
    ''' </summary>
    Private Sub AddWebConfigFileElements600()
        Try
            Dim runtimeCounter As Integer = 0
            Dim bSave As Boolean = False
            Dim config As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~")
            Try
                Dim path As String = Server.MapPath("web.config")
                If (IO.File.Exists(path)) Then
                    Dim doc As XmlDocument = New XmlDocument()
                    doc.Load(path)
                    Dim nodeSystemWeb As XmlNode = Nothing
                    ' GetElementsByTagName returns an empty list rather than Nothing, so the real
                    ' test is whether Item(0) found a system.web element.
                    If (Not doc.GetElementsByTagName("system.web") Is Nothing) Then
                        nodeSystemWeb = doc.GetElementsByTagName("system.web").Item(0)

                        If nodeSystemWeb IsNot Nothing Then
                            Dim SecurityNode As XmlNode = Nothing
                            Dim confirgurationNode As XmlElement = Nothing
                            Dim denyUrlSequencesNode As XmlElement = Nothing

                            Dim removeCurrentDirectoryNode As XmlElement = Nothing
                            Dim removeHiddenSegmentsNode As XmlElement = Nothing
                            Dim isRemoveCurrentDirectoryNodeFound As Boolean = False
                            Dim isRemoveHiddenSegmentsNodeFound As Boolean = False


                            If (Not doc.GetElementsByTagName("security") Is Nothing) Then
                                SecurityNode = doc.GetElementsByTagName("security").Item(0)
                                ' Indexing an empty node list gives Nothing, so without a
                                ' denyUrlSequences element the block below is skipped and nothing
                                ' is added.
                                confirgurationNode = doc.GetElementsByTagName("requestFiltering")(0)
                                denyUrlSequencesNode = doc.GetElementsByTagName("denyUrlSequences")(0)
                            End If


                            If (Not denyUrlSequencesNode Is Nothing) Then
                                For runtimeCounter = 0 To denyUrlSequencesNode.ChildNodes.Count - 1
                                    ' Matches the exact serialized text of an existing element, so
                                    ' a remove entry with extra attributes or different spacing is
                                    ' not recognised.
                                    If denyUrlSequencesNode.ChildNodes(runtimeCounter).OuterXml = "<remove sequence=""..""" & " />" Then
                                        isRemoveCurrentDirectoryNodeFound = True
                                    End If
                                    If denyUrlSequencesNode.ChildNodes(runtimeCounter).OuterXml = "<remove sequence="":""" & " />" Then
                                        isRemoveHiddenSegmentsNodeFound = True
                                    End If
                                Next

                                If Not isRemoveCurrentDirectoryNodeFound Then
                                    removeCurrentDirectoryNode = doc.CreateElement("remove")
                                    removeCurrentDirectoryNode.SetAttribute("sequence", "..")
                                    ' PrependChild puts each new remove entry first in the list,
                                    ' ahead of any existing entries.
                                    denyUrlSequencesNode.PrependChild(removeCurrentDirectoryNode)
                                    bSave = True
                                End If
                                If Not isRemoveHiddenSegmentsNodeFound Then
                                    removeHiddenSegmentsNode = doc.CreateElement("remove")
                                    removeHiddenSegmentsNode.SetAttribute("sequence", ":")
                                    denyUrlSequencesNode.PrependChild(removeHiddenSegmentsNode)
                                    bSave = True
                                End If
                            End If

                            ' Saving web.config makes ASP.NET restart the application, so the file
                            ' is written only when an entry was actually added.
                            If bSave Then
                                doc.Save(path)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Changes the password from the first-login panel. It decrypts the three boxes with the hEnSa
    ''' key and applies, in order: non-empty current, different from current, policy length,
    ''' matching confirmation, strength, and password history. Then UpdateUser saves the change and
    ''' either an OTP is sent or the user goes to the home page.
    ''' </summary>
    Protected Sub BtnFirstLogin_Click(sender As Object, e As System.EventArgs) Handles BtnFirstLogin.Click
        Dim objPasspol As HRLeave.Passwordpolicies
        objPasspol = New HRLeave.Passwordpolicies(Convert.ToString(Session("Provider") + ""))
        objPasspol.CompanyCode = Session("CompanyCode")
        objPasspol.EmpCode = Session("EmpCode")
        ' GetSetupValue fills SetPassLegth, PassLengthFrom and PassLengthTo for the length check
        ' below.
        objPasspol.GetSetupValue()

        Dim CurPass As String
        Dim NewPass As String
        Dim ConfPass As String

        Dim ErrorMsg As String

        CurPass = DecryptStringAES(txtCurrentPass.Text, hEnSa.Value)
        NewPass = DecryptStringAES(txtNewpwd.Text, hEnSa.Value)
        ConfPass = DecryptStringAES(txtReEnterpwd.Text, hEnSa.Value)

        ' The decrypted values are written back into the boxes because CheckPasswordStrength,
        ' ValidatePastPassword and UpdateUser below read the plain text from them.
        txtCurrentPass.Text = CurPass
        txtNewpwd.Text = NewPass
        txtReEnterpwd.Text = ConfPass

        If (CurPass = "") Then
            lblErrorMsg1.Text = "Current password can not be empty."
            Exit Sub
        ElseIf (CurPass = NewPass) Then
            lblErrorMsg1.Text = "Password can not be same as current password."
            Exit Sub
        Else
            If objPasspol.SetPassLegth = True Then
                ' Both bounds are inclusive. With a range of 8 to 16, a length of 7 is rejected
                ' and lengths 8 and 16 pass.
                If Not (Len(NewPass) >= objPasspol.PassLengthFrom And Len(NewPass) <= objPasspol.PassLengthTo) Then
                    lblErrorMsg1.Text = "Password length should be between " & objPasspol.PassLengthFrom & " to " & objPasspol.PassLengthTo & " Charater "
                    Exit Sub
                End If
            End If

            If NewPass = ConfPass Then
                Dim alEmp As New HRLeave.EmpLogin(Session("CompanyCode"))
                lblErrorMsg1.Text = ""
                alEmp.EmpTCode = userid.Text
                alEmp.Password = txtNewpwd.Text

                If Not alEmp.CheckPasswordStrength(txtNewpwd.Text, ErrorMsg) Then
                    lblErrorMsg1.Text = "Input Password with combination of character, numbers and at least one special character ( # @ $ & etc. ) "
                    Exit Sub
                End If

                ' ValidatePastPassword compares the new password with the employee's earlier ones
                ' and gives its reason in ErrorMsg.
                If Not alEmp.ValidatePastPassword(txtCurrentPass.Text, txtNewpwd.Text, GetCurrentEmp(), ErrorMsg) Then
                    lblErrorMsg1.Visible = True
                    lblErrorMsg1.Text = ErrorMsg
                    Exit Sub
                End If

                alEmp.CompanyCode = Session("CompanyCode")
                alEmp.Empcode = Session("EmpCode")
                ' UpdateUser needs the current password. When OTP is enabled, the hidden flag from
                ' btnLogin_Click makes the OTP step follow the change before the home page.
                If (alEmp.UpdateUser(txtCurrentPass.Text, ErrorMsg)) Then
                    If Convert.ToString(hdnSetOTPAuthentication.Value & "") = "Y" Then
                        SendOTPPassword()
                        divOtpPass.Visible = True
                    Else
                        System.Web.Security.FormsAuthentication.RedirectFromLoginPage(Session("EmpName"), False)
                        Response.Redirect("homepage.aspx")
                    End If
                Else
                    lblErrorMsg1.Text = "Invalid User login !"
                End If
            Else
                lblErrorMsg1.Text = "Re-Entered Password is not Matching !!"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the HTML policy hint shown above the password-change boxes, from the same policy
    ''' object BtnFirstLogin_Click checks against.
    ''' </summary>
    Private Sub ShowPasswordPolicies()
        Dim objPasspol As HRLeave.Passwordpolicies
        Dim strbPolicy As New System.Text.StringBuilder
        objPasspol = New HRLeave.Passwordpolicies(Convert.ToString(Session("Provider") + ""))

        objPasspol.CompanyCode = Session("CompanyCode")
        objPasspol.EmpCode = Session("EmpCode")
        objPasspol.GetSetupValue()

        strbPolicy.Append("Essential for password are as follows : <br/>")
        strbPolicy.Append("Password should have combination of word,number and atleast one special character(@#$% etc.)<br/>")

        ' The length rule is listed only when length checking is on and the lower bound is above
        ' zero.
        If objPasspol.SetPassLegth = True Then
            If objPasspol.PassLengthFrom > 0 Then
                strbPolicy.Append("Length of password should from ")
                strbPolicy.Append(objPasspol.PassLengthFrom)
                strbPolicy.Append(" to ")
                strbPolicy.Append(objPasspol.PassLengthTo)
                strbPolicy.Append(" Characters<br/>")
            End If

        End If

        ' Remaining days equal the last change date plus PassExpiryDays, minus today. Changed 10
        ' days ago with a 30-day expiry shows 20; an expired password shows a negative count.
        If objPasspol.LastPasswordDate <> Date.MinValue Then
            strbPolicy.Append("Last Password changed on ")
            strbPolicy.Append(SpineCommon.GlobalFunctions.FormatDate(objPasspol.LastPasswordDate, 6) & " ( " & DateDiff(DateInterval.Day, Now.Date, DateAdd(DateInterval.Day, objPasspol.PassExpiryDays, objPasspol.LastPasswordDate)) & " days remaining for expiry)  ")
            strbPolicy.Append("<br/>")
        End If

        Pwdpolicy.InnerHtml = strbPolicy.ToString
    End Sub

    ''' <summary>
    ''' Stores the upload size limit and document folder in Session for later pages.
    ''' isUserDataPathExists reports whether the chosen folder can be used; callers pass it ByRef.
    ''' </summary>
    Private Sub SetUserDataPath(objEssData As SelmeZo.SelmeZo, userSetup As HRUserSetup.PayslipUserSetUp, ByRef isUserDataPathExists As Boolean)


        ' Val returns 0 for blank or non-numeric text, so an unset limit becomes "2".
        If Val(userSetup.AllowUploadingFileUpToX & "") = 0 Then
            Session("FileUploadSize") = "2"
        Else
            Session("FileUploadSize") = Convert.ToString(userSetup.AllowUploadingFileUpToX & "")
        End If

        Session("MapDocPath") = userSetup.MobDocPath
        Session("UseCommonUserData") = "N"

        ' A license-level user data path overrides MobDocPath. It needs Session("Provider") set
        ' beforehand, because the database name is taken from that decoded connection string.
        If Convert.ToString(objEssData.UserDataPath & "").Trim() <> String.Empty Then
            Session("UseCommonUserData") = "Y"
            Dim DatabaseName As String = SpineGlobal.GetDataBaseNameFromConnectionString(SpineCommon.GlobalFunctions.ServerDecodeData(Convert.ToString(Session("Provider") + "")), SpineGlobal.GDatabaseType)
            Session("MapDocPath") = Convert.ToString(objEssData.UserDataPath & "").Trim()
            Session("CommonUserDataRelPath") = Convert.ToString(objEssData.UserDataRelPath & "").Trim()

            ' In multi-directory mode each database gets its own sub-folder. A base of D:\Data
            ' with database HR1 gives D:\Data\HR1.
            If (objEssData.UserDataMultiDirectory = True) Then
                Session("MapDocPath") = Convert.ToString(objEssData.UserDataPath & "").Trim() & "\" & DatabaseName
                Session("CommonUserDataRelPath") = Convert.ToString(objEssData.UserDataRelPath & "").Trim() & "\" & DatabaseName
            End If

            isUserDataPathExists = CheckDirectoryExists(Session("MapDocPath"))
        Else
            ' Without a common path, the folder is not checked and is treated as present.
            isUserDataPathExists = True
        End If
    End Sub

    ''' <summary>
    ''' Makes web.config carry system.web.extensions/scripting/webServices/jsonSerialization with
    ''' maxJsonLength at the Int32 maximum. The app setting UpgradeConfig602 is set to "1" only
    ''' after a save, so an already-correct file is re-checked on each first load.
    ''' </summary>
    Private Sub AddWebConfigFileElements602()
        Dim bSave As Boolean = False
        Dim config As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~")
        Try
            Dim maxSizeInBytes As String = "2147483647"

            If Not IsNothing(config.AppSettings.Settings("UpgradeConfig602")) Then
                If (config.AppSettings.Settings("UpgradeConfig602").Value = "1") Then
                    Exit Sub
                End If
            End If

            Dim path As String = Server.MapPath("web.config")
            If (IO.File.Exists(path)) Then

                Dim doc As XmlDocument = New XmlDocument()
                doc.Load(path)
                Dim nodeConfiguration As XmlNode = Nothing

                If (Not doc.GetElementsByTagName("configuration") Is Nothing) Then
                    nodeConfiguration = doc.GetElementsByTagName("configuration").Item(0)

                End If

                If nodeConfiguration IsNot Nothing Then

                    Dim nodeSystem_web_extensions As XmlNode = Nothing
                    If (Not doc.GetElementsByTagName("system.web.extensions") Is Nothing) Then
                        nodeSystem_web_extensions = doc.GetElementsByTagName("system.web.extensions").Item(0)
                    End If

                    ' When the whole section is absent, it is built with script caching and
                    ' compression turned on and appended at the end of configuration.
                    If (nodeSystem_web_extensions Is Nothing) Then
                        nodeSystem_web_extensions = doc.CreateNode(XmlNodeType.Element, "system.web.extensions", "")

                        Dim nodeScripting As XmlNode = doc.CreateElement("scripting")

                        Dim nodeScriptResourceHandler As XmlElement = doc.CreateElement("scriptResourceHandler")
                        nodeScriptResourceHandler.SetAttribute("enableCaching", "true")
                        nodeScriptResourceHandler.SetAttribute("enableCompression", "true")
                        nodeScripting.AppendChild(nodeScriptResourceHandler)

                        Dim nodeWebService As XmlNode = doc.CreateElement("webServices")
                        Dim nodeJSONSerialization As XmlElement = doc.CreateElement("jsonSerialization")
                        nodeJSONSerialization.SetAttribute("maxJsonLength", maxSizeInBytes)
                        nodeWebService.AppendChild(nodeJSONSerialization)
                        nodeScripting.AppendChild(nodeWebService)

                        nodeSystem_web_extensions.AppendChild(nodeScripting)
                        nodeConfiguration.AppendChild(nodeSystem_web_extensions)

                        bSave = True

                    Else
                        Dim nodeJSONSerialization As XmlNode = doc.GetElementsByTagName("jsonSerialization").Item(0)
                        Dim nodeWebService As XmlNode = doc.GetElementsByTagName("webServices").Item(0)


                        ' An existing section without jsonSerialization gets one appended under
                        ' the first webServices element.
                        If nodeJSONSerialization Is Nothing Then
                            Dim nodeScriptResourceHandler As XmlElement = doc.CreateElement("jsonSerialization")
                            nodeScriptResourceHandler.SetAttribute("maxJsonLength", maxSizeInBytes)
                            nodeWebService.AppendChild(nodeScriptResourceHandler)
                            bSave = True
                        Else
                            Dim aaa As XmlNode = doc.GetElementsByTagName("jsonSerialization").Item(0)
                            ' The first attribute of jsonSerialization is taken as maxJsonLength
                            ' and overwritten when its value differs.
                            Dim bbb As XmlNode = aaa.Attributes(0)
                            If bbb.Value <> maxSizeInBytes Then
                                bbb.Value = maxSizeInBytes
                                bSave = True
                            End If

                        End If
                    End If

                    If bSave Then
                        doc.Save(path)
                        SaveAppSettings("UpgradeConfig602", "1")
                    End If

                End If
            End If

        Catch ex As Exception
            Dim msg As String = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' When runtime is absent, adds a runtime element with an empty assemblyBinding in the asm.v1
    ''' namespace. When runtime exists and Azure AD is licensed, adds a binding redirect for
    ''' Microsoft.IdentityModel.Abstractions unless one is already listed. UpgradeConfig603 stops
    ''' the routine once set.
    ''' </summary>
    Private Sub AddWebConfigFileElements603()
        Try
            Dim runtimeCounter As Integer = 0
            Dim bSave As Boolean = False
            Dim config As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~")
            Try
                Dim objSelmeZo1 As New SelmeZo.SelmeZo
                objSelmeZo1.ValidateHRMobile(lblUserkKey.Text)
                If Not IsNothing(config.AppSettings.Settings("UpgradeConfig603")) Then
                    If (config.AppSettings.Settings("UpgradeConfig603").Value = "1") Then
                        Exit Sub
                    End If
                End If

                Dim path As String = Server.MapPath("web.config")
                If (IO.File.Exists(path)) Then
                    Dim doc As XmlDocument = New XmlDocument()
                    doc.Load(path)
                    Dim nodeSystemWeb As XmlNode = Nothing

                    If (Not doc.GetElementsByTagName("system.web") Is Nothing) Then
                        nodeSystemWeb = doc.GetElementsByTagName("system.web").Item(0)
                        If nodeSystemWeb IsNot Nothing Then
                            Dim isRuntimeAssemblyNodeFoundJose As Boolean = False
                            Dim ConfigurationNode As XmlNode = Nothing
                            Dim RuntimeExtensionsNode As XmlNode = Nothing
                            Dim AssemblyNode As XmlNode = Nothing

                            If (Not doc.GetElementsByTagName("configuration") Is Nothing) Then
                                ConfigurationNode = doc.GetElementsByTagName("configuration").Item(0)
                            End If

                            If Not ConfigurationNode Is Nothing Then
                                If Not ConfigurationNode Is Nothing Then

                                    Dim RuntimeExtensionsNodeExist As Boolean = False
                                    If (Not doc.GetElementsByTagName("runtime") Is Nothing) Then
                                        If (doc.GetElementsByTagName("runtime").Count > 0) Then
                                            RuntimeExtensionsNodeExist = True
                                        End If
                                    End If

                                    If RuntimeExtensionsNodeExist = False Then
                                        RuntimeExtensionsNode = doc.CreateNode(XmlNodeType.Element, "runtime", "")

                                        Dim AssemblyBinding As XmlElement = doc.CreateElement("assemblyBinding", "urn:schemas-microsoft-com:asm.v1")

                                        RuntimeExtensionsNode.AppendChild(AssemblyBinding)

                                        ConfigurationNode.AppendChild(RuntimeExtensionsNode)

                                        bSave = True

                                    End If

                                    ' The scan reads the first child of runtime as the
                                    ' assemblyBinding, and each entry's first child's first
                                    ' attribute as the assembly name.
                                    If RuntimeExtensionsNodeExist = True And objSelmeZo1.isAdIntegration Then
                                        RuntimeExtensionsNode = doc.GetElementsByTagName("runtime").Item(0)
                                        AssemblyNode = RuntimeExtensionsNode.ChildNodes(0)

                                        For runtimeCounter = 0 To AssemblyNode.ChildNodes.Count - 1
                                            If AssemblyNode.ChildNodes(runtimeCounter).ChildNodes(0).Attributes(0).Value = "Microsoft.IdentityModel.Abstractions" Then
                                                isRuntimeAssemblyNodeFoundJose = True
                                            End If
                                        Next

                                        If isRuntimeAssemblyNodeFoundJose = False Then
                                            CreateRuntimeNodesAssembly(doc, RuntimeExtensionsNode, ConfigurationNode, AssemblyNode, "Microsoft.IdentityModel.Abstractions", "31bf3856ad364e35", "0.0.0.0-6.25.1.0", "6.25.1.0")
                                            bSave = True
                                        End If


                                    End If
                                End If
                            End If


                            If bSave Then
                                doc.Save(path)
                                SaveAppSettings("UpgradeConfig603", "1")
                            End If
                        End If
                    End If

                Else
                    ' Without a web.config on disk, login is disabled and the button greyed out on
                    ' this first load.
                    lblErrMsg.Text = "Configuration file missing, contact your software vendor."
                    btnLogin.BackColor = Color.FromName("#808080")
                    btnLogin.Enabled = False

                    Exit Sub
                End If

            Catch ex As Exception
                Dim msg As String = ex.Message
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only when Azure AD is licensed. It makes sure runtime and assemblyBinding exist,
    ''' removes every Microsoft.IdentityModel.Abstractions entry and appends one fresh binding
    ''' redirect, so exactly one remains. UpgradeConfig603_Azure stops it after a save.
    ''' </summary>
    Private Sub AddWebConfigFileElements603_Azure()
        Try
            Dim runtimeCounter As Integer = 0
            Dim bSave As Boolean = False
            Dim config As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~")
            Try
                Dim objSelmeZo1 As New SelmeZo.SelmeZo
                objSelmeZo1.ValidateHRMobile(lblUserkKey.Text)

                If objSelmeZo1.isAdIntegration Then
                    If Not IsNothing(config.AppSettings.Settings("UpgradeConfig603_Azure")) Then
                        If (config.AppSettings.Settings("UpgradeConfig603_Azure").Value = "1") Then
                            Exit Sub
                        End If
                    End If

                    Dim path As String = Server.MapPath("web.config")
                    If (IO.File.Exists(path)) Then
                        Dim doc As XmlDocument = New XmlDocument()
                        doc.Load(path)
                        Dim nodeSystemWeb As XmlNode = Nothing

                        If (Not doc.GetElementsByTagName("system.web") Is Nothing) Then
                            nodeSystemWeb = doc.GetElementsByTagName("system.web").Item(0)
                            If nodeSystemWeb IsNot Nothing Then
                                Dim isRuntimeAssemblyNodeFoundJose As Boolean = False
                                Dim ConfigurationNode As XmlNode = Nothing

                                Dim RuntimeExtensionsNode As XmlNode = Nothing

                                If (Not doc.GetElementsByTagName("configuration") Is Nothing) Then
                                    ConfigurationNode = doc.GetElementsByTagName("configuration").Item(0)
                                End If

                                If Not ConfigurationNode Is Nothing Then
                                    If Not ConfigurationNode Is Nothing Then
                                        RuntimeExtensionsNode = Nothing

                                        Dim RuntimeExtensionsNodeExist As Boolean = False
                                        If (Not doc.GetElementsByTagName("runtime") Is Nothing) Then
                                            If (doc.GetElementsByTagName("runtime").Count > 0) Then
                                                RuntimeExtensionsNodeExist = True
                                            End If
                                        End If

                                        If RuntimeExtensionsNodeExist = False Then
                                            RuntimeExtensionsNode = doc.CreateNode(XmlNodeType.Element, "runtime", "")

                                            ConfigurationNode.AppendChild(RuntimeExtensionsNode)
                                            RuntimeExtensionsNodeExist = True

                                        Else
                                            RuntimeExtensionsNode = doc.GetElementsByTagName("runtime").Item(0)

                                        End If

                                        Dim AssemblyBindingExist As Boolean = False
                                        Dim AssemblyBinding As XmlNode = Nothing

                                        If (Not doc.GetElementsByTagName("assemblyBinding") Is Nothing) Then
                                            If (doc.GetElementsByTagName("assemblyBinding").Count > 0) Then
                                                AssemblyBindingExist = True
                                            End If
                                        End If

                                        If AssemblyBindingExist = False Then
                                            AssemblyBinding = doc.CreateNode(XmlNodeType.Element, "assemblyBinding", "urn:schemas-microsoft-com:asm.v1")
                                            RuntimeExtensionsNode.AppendChild(AssemblyBinding)
                                        Else
                                            AssemblyBinding = doc.GetElementsByTagName("assemblyBinding").Item(0)
                                        End If

                                        'Remove existing node mesage and add a new node message
                                        If RuntimeExtensionsNodeExist Then
                                            ' Matching indexes are collected first and removed
                                            ' from the highest down, so earlier removals do not
                                            ' shift the positions still to be removed.
                                            Dim listNodeDeleted As New List(Of Integer)
                                            RuntimeExtensionsNode = doc.GetElementsByTagName("runtime").Item(0)
                                            AssemblyBinding = RuntimeExtensionsNode.ChildNodes(0)

                                            For runtimeCounter = 0 To AssemblyBinding.ChildNodes.Count - 1
                                                If Not AssemblyBinding.ChildNodes(runtimeCounter).ChildNodes(0).Attributes(0) Is Nothing Then
                                                    If AssemblyBinding.ChildNodes(runtimeCounter).ChildNodes(0).Attributes(0).Value = "Microsoft.IdentityModel.Abstractions" Then
                                                        listNodeDeleted.Add(runtimeCounter)
                                                    End If
                                                End If
                                            Next

                                            For runtimeCounter = listNodeDeleted.Count - 1 To 0 Step -1
                                                AssemblyBinding.RemoveChild(AssemblyBinding.ChildNodes(listNodeDeleted(runtimeCounter)))
                                                bSave = True
                                            Next

                                            ' The found flag is never set in this routine, so a
                                            ' new entry is always appended after the removals, and
                                            ' bSave becomes True.
                                            If isRuntimeAssemblyNodeFoundJose = False Then
                                                CreateRuntimeNodesAssembly(doc, RuntimeExtensionsNode, ConfigurationNode, AssemblyBinding, "Microsoft.IdentityModel.Abstractions", "31bf3856ad364e35", "0.0.0.0-6.25.1.0", "6.25.1.0")
                                                bSave = True
                                            End If

                                        End If

                                    End If

                                    If bSave Then
                                        doc.Save(path)
                                        SaveAppSettings("UpgradeConfig603_Azure", "1")
                                    End If
                                End If
                            End If
                        End If

                    Else
                        lblErrMsg.Text = "Configuration file missing, contact your software vendor."
                        btnLogin.BackColor = Color.FromName("#808080")
                        btnLogin.Enabled = False

                    End If
                End If


            Catch ex As Exception
                Dim msg As String = ex.Message
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one dependentAssembly entry: assemblyIdentity with name and token, then
    ''' bindingRedirect from the old range to the new version. The last AppendChild re-attaches the
    ''' runtime node to configuration; a node already in the document is moved to the end instead of
    ''' being copied.
    ''' </summary>
    Private Shared Sub CreateRuntimeNodesAssembly(ByVal xDocument As System.Xml.XmlDocument, ByVal xNodeRuntimeExtensions As XmlNode, ByVal xNodeConfig As XmlNode, ByVal xNodeassemblyBinding As XmlNode, ByVal Name As String, ByVal PublicToken As String, ByVal OldVersion As String, ByVal NewVersion As String)
        Dim xNodedependentAssembly As XmlElement = xDocument.CreateElement("dependentAssembly")
        xNodedependentAssembly.SetAttribute("xmlns", "urn:schemas-microsoft-com:asm.v1")

        Dim xNodeName As XmlElement = xDocument.CreateElement("assemblyIdentity")
        xNodeName.SetAttribute("name", Name)
        xNodeName.SetAttribute("publicKeyToken", PublicToken)
        xNodedependentAssembly.AppendChild(xNodeName)

        Dim xNoderedirect As XmlElement = xDocument.CreateElement("bindingRedirect")
        xNoderedirect.SetAttribute("oldVersion", OldVersion)
        xNoderedirect.SetAttribute("newVersion", NewVersion)
        xNodedependentAssembly.AppendChild(xNoderedirect)

        xNodeassemblyBinding.AppendChild(xNodedependentAssembly)

        xNodeConfig.AppendChild(xNodeRuntimeExtensions)
    End Sub

    ''' <summary>
    ''' Makes system.webServer/httpProtocol/customHeaders exist, drops every X-Frame-Options header
    ''' entry and appends one with value SAMEORIGIN. bSave is True whenever customHeaders exists, so
    ''' the first run always saves and sets UpgradeConfig603_XFrameNew.
    ''' </summary>
    Private Sub AddWebConfigFileElements603_XFrame()
        Try
            Dim runtimeCounter As Integer = 0
            Dim bSave As Boolean = False
            Dim config As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~")
            Try
                Dim objSelmeZo1 As New SelmeZo.SelmeZo
                objSelmeZo1.ValidateHRMobile(lblUserkKey.Text)
                If Not IsNothing(config.AppSettings.Settings("UpgradeConfig603_XFrameNew")) Then
                    If (config.AppSettings.Settings("UpgradeConfig603_XFrameNew").Value = "1") Then
                        Exit Sub
                    End If
                End If

                Dim path As String = Server.MapPath("web.config")
                If (IO.File.Exists(path)) Then
                    Dim doc As XmlDocument = New XmlDocument()
                    doc.Load(path)
                    Dim nodeSystemWeb As XmlNode = Nothing

                    If (Not doc.GetElementsByTagName("configuration") Is Nothing) Then
                        nodeSystemWeb = doc.GetElementsByTagName("configuration").Item(0)
                    End If

                    If nodeSystemWeb IsNot Nothing Then
                        Dim ConfigurationNode As XmlNode = nodeSystemWeb
                        If Not ConfigurationNode Is Nothing Then
                            Dim systemWebServerNodeExist As Boolean = False
                            Dim systemWebServerNode As XmlNode = Nothing

                            If (Not doc.GetElementsByTagName("system.webServer") Is Nothing) Then
                                If (doc.GetElementsByTagName("system.webServer").Count > 0) Then
                                    systemWebServerNodeExist = True
                                End If
                            End If

                            ' Each level is created only when no element of that name exists
                            ' anywhere in the file; otherwise the first one found is reused.
                            If systemWebServerNodeExist = False Then
                                systemWebServerNode = doc.CreateNode(XmlNodeType.Element, "system.webServer", "")
                                ConfigurationNode.AppendChild(systemWebServerNode)
                            Else
                                systemWebServerNode = doc.GetElementsByTagName("system.webServer").Item(0)
                            End If

                            Dim httpProtocolNodeExist As Boolean = False
                            Dim httpProtocolNode As XmlNode = Nothing

                            If (Not doc.GetElementsByTagName("httpProtocol") Is Nothing) Then
                                If (doc.GetElementsByTagName("httpProtocol").Count > 0) Then
                                    httpProtocolNodeExist = True
                                End If
                            End If
                            If httpProtocolNodeExist = False Then
                                httpProtocolNode = doc.CreateNode(XmlNodeType.Element, "httpProtocol", "")
                                systemWebServerNode.AppendChild(httpProtocolNode)
                            Else
                                httpProtocolNode = doc.GetElementsByTagName("httpProtocol").Item(0)
                            End If

                            Dim customHeadersNodeExist As Boolean = False
                            Dim customHeadersNode As XmlNode = Nothing

                            If (Not doc.GetElementsByTagName("customHeaders") Is Nothing) Then
                                If (doc.GetElementsByTagName("customHeaders").Count > 0) Then
                                    customHeadersNodeExist = True
                                End If
                            End If

                            If customHeadersNodeExist = False Then
                                customHeadersNode = doc.CreateNode(XmlNodeType.Element, "customHeaders", "")
                                httpProtocolNode.AppendChild(customHeadersNode)
                            Else
                                customHeadersNode = doc.GetElementsByTagName("customHeaders").Item(0)
                            End If

                            Dim xFrameNodeFound As Boolean = False
                            Dim listNodeDeleted As New List(Of Integer)
                            If (customHeadersNode Is Nothing) = False Then
                                For runtimeCounter = 0 To customHeadersNode.ChildNodes.Count - 1
                                    If (customHeadersNode.ChildNodes(runtimeCounter).Attributes("name") Is Nothing) = False Then
                                        If customHeadersNode.ChildNodes(runtimeCounter).Attributes("name").Value = "X-Frame-Options" Then
                                            listNodeDeleted.Add(runtimeCounter)
                                        End If
                                    End If
                                Next
                            End If

                            ' Removal runs from the last matching index back to the first. With
                            ' matches at positions 1 and 3, node 3 goes first, so node 1 keeps its
                            ' position.
                            For runtimeCounter = listNodeDeleted.Count - 1 To 0 Step -1
                                customHeadersNode.RemoveChild(customHeadersNode.ChildNodes(listNodeDeleted(runtimeCounter)))
                                bSave = True
                            Next

                            If (customHeadersNode Is Nothing) = False Then
                                Dim xframeoptionsNode As XmlElement = doc.CreateElement("add")
                                xframeoptionsNode.SetAttribute("name", "X-Frame-Options")
                                xframeoptionsNode.SetAttribute("value", "SAMEORIGIN")
                                customHeadersNode.AppendChild(xframeoptionsNode)
                                bSave = True
                            End If

                        End If
                    End If

                    If bSave Then
                        doc.Save(path)
                        SaveAppSettings("UpgradeConfig603_XFrameNew", "1")
                    End If
                Else
                    lblErrMsg.Text = "Configuration file missing, contact your software vendor."
                    btnLogin.BackColor = Color.FromName("#808080")
                    btnLogin.Enabled = False

                    Exit Sub
                End If
            Catch ex As Exception
                Dim msg As String = ex.Message
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the remember-me cookie with the encoded user and password. isExpire True sets
    ''' yesterday's date so the browser deletes the cookie; False keeps it 365 days. Every path
    ''' returns True.
    ''' </summary>
    Private Function RememberUser(username As String, pass As String, isExpire As Boolean) As Boolean
        Dim cook As New HttpCookie("SpineMob_Rem")

        Try
            If isExpire Then
                cook.Expires = DateTime.Now.AddDays(-1)
            Else
                cook.Expires = DateTime.Now.AddDays(365)
            End If
            cook("SpineMob_Rem_U") = EncodeData(username)
            cook("SpineMob_Rem_C") = EncodeData(pass)

            Response.Cookies.Add(cook)
            ' The cookie object is already in the response collection, so marking it HttpOnly
            ' afterwards still applies when the response is written.
            cook.HttpOnly = True

            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Runs the application upgrade for the logging-in employee. The static isUpgradeInProgress
    ''' flag is shared by all requests and blocks a second upgrade while one runs. The value
    ''' returned is whatever StartApplicationUpgrade gives, and btnLogin_Click continues only when
    ''' it is True.
    ''' </summary>
    Protected Function StartAutoApplicationUpgrade(Emp_Code As Integer, UserHostAddress As String) As Boolean
        Try
            Dim failed As Boolean = False

            Dim dsLogo As DataSet = Nothing
            Dim resultMsg As String
            resultMsg = String.Empty
            Dim destinationPath As String = String.Empty
            If SpineWorkFlow.WebUpgrade.isUpgradeInProgress Then
                lblErrMsg.Text = "Please try to login after some time, as Application Upgrade is in progress...."
                Return failed
            End If

            ' Upgrading also needs a valid license for the key saved in Session("UserKey").
            If Not AllowUpgrade(Convert.ToString(Session("UserKey") + "")) Then
                lblErrMsg.Text = "To upgrade, kindly renew license."
                Return failed
            End If

            ' The shared flag is raised before the upgrade starts and lowered on both the normal
            ' and the exception path.
            SpineWorkFlow.WebUpgrade.isUpgradeInProgress = True
            Dim objUpg As New SpineWorkFlow.WebUpgrade(Convert.ToString(Session("Provider") + ""))
            failed = objUpg.StartApplicationUpgrade(Emp_Code, UserHostAddress, resultMsg, destinationPath)

            ' A True result from StartApplicationUpgrade triggers the follow-up copies of logos,
            ' payroll files and trained face data.
            If failed Then
                Dim logoDocPath As String = General.GetUserDataPath(Me.LoginCompanyLogo_DocPath)
                Dim bExists As Boolean = False
                If CheckDirectoryExists(logoDocPath) Then
                    bExists = (IO.Directory.EnumerateFiles(logoDocPath).Any())
                End If

                ' Visual Basic strings have no escapes, so "\\" is two backslash characters.
                ' Stored logo paths are split on that pair.
                Dim delimiterArray As String() = New String() {"\\"}

                If Not bExists Then
                    dsLogo = objUpg.Getuser_infoList()
                    If Not IsNothing(dsLogo) Then
                        Dim lCount As Integer
                        lCount = 0
                        If dsLogo.Tables.Count > 0 Then
                            For lCount = 0 To dsLogo.Tables(0).Rows.Count - 1
                                Try

                                    Dim strlogo1FileName As String()
                                    strlogo1FileName = Convert.ToString(dsLogo.Tables(0).Rows(lCount)("Logo1")).Split(delimiterArray, StringSplitOptions.RemoveEmptyEntries)

                                    Dim strlogo2FileName As String()

                                    strlogo2FileName = Convert.ToString(dsLogo.Tables(0).Rows(lCount)("Logo2")).Split(delimiterArray, StringSplitOptions.RemoveEmptyEntries)

                                    ' "images\\logo.png" splits into two parts, so images/logo.png
                                    ' is copied into the logo folder. A single part is taken as a
                                    ' root-relative path, and "images\\" is removed from the
                                    ' destination name.
                                    If strlogo1FileName.Length > 1 Then
                                        IO.File.Copy(Server.MapPath("~/images/" & strlogo1FileName(strlogo1FileName.Length - 1)), logoDocPath & "\\" & strlogo1FileName(strlogo1FileName.Length - 1))
                                    Else
                                        IO.File.Copy(Server.MapPath("~/" & Convert.ToString(dsLogo.Tables(0).Rows(lCount)("Logo1") + "")), logoDocPath & "\\" & Convert.ToString(dsLogo.Tables(0).Rows(lCount)("Logo1") + "").Replace("images\\", ""))
                                    End If

                                    If strlogo2FileName.Length > 1 Then
                                        IO.File.Copy(Server.MapPath("~/images/" & strlogo2FileName(strlogo2FileName.Length - 1)), logoDocPath & "\\" & strlogo2FileName(strlogo2FileName.Length - 1))
                                    Else
                                        IO.File.Copy(Server.MapPath("~/" & Convert.ToString(dsLogo.Tables(0).Rows(lCount)("Logo2") + "")), logoDocPath & "\\" & Convert.ToString(dsLogo.Tables(0).Rows(lCount)("Logo2") + "").Replace("images\\", ""))
                                    End If
                                Catch ex As Exception

                                End Try

                            Next
                        End If
                    End If
                End If

                If IsWebPayrollDB() Then
                    copyFiles()
                    copyMileStone()
                End If

                copyAllFiles_FaceApi(Convert.ToString(Page.MapPath("~/FaceAPIModel/TrainedFaces/")), Convert.ToString(GetUserDataPath("/FaceAPIModel/TrainedFaces/")), Convert.ToString(Page.MapPath("~/FaceAPIModel/TrainedFaces_Copied")))

            End If

            SpineWorkFlow.WebUpgrade.isUpgradeInProgress = False
            ' Any False result is shown with the upgrade's message, so btnLogin_Click can stop
            ' without setting its own text.
            If Not failed Then
                lblErrMsg.Text = "Can not Login, as " & resultMsg
            End If

            Return failed
        Catch ex As Exception
            SpineWorkFlow.WebUpgrade.isUpgradeInProgress = False
            LogUIException(ex, "Some Error occurred while Application Upgrade (UI)")

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the license check fails, when a subscription is more than 15 days past
    ''' its extended expiry, or on any exception; each case sets lblErrMsg. Only demo and SaaS
    ''' licenses with an expiry date are date-checked, and all others pass.
    ''' </summary>
    Public Function CheckLicence() As Boolean
        Dim Allok As Boolean = True
        Try
            Dim objSelmeZo1 As New SelmeZo.SelmeZo

            If (objSelmeZo1.ValidateHRMobile(lblUserkKey.Text)) Then
                If (objSelmeZo1.isDemo Or objSelmeZo1.isSaasClient Or objSelmeZo1.isSaasClientOnPremise) Then
                    If Convert.ToString(objSelmeZo1.ExpDate & "") <> "" Then
                        Dim ArrDate() As String
                        Dim vDate As Date
                        Dim NewDate As Date
                        ' ExpDate is read as day/month/year. Part 2 becomes the year, part 1 the
                        ' month and part 0 the day of the Date constructor.
                        ArrDate = objSelmeZo1.ExpDate.Split("/")

                        vDate = New Date(ArrDate(2), ArrDate(1), ArrDate(0))
                        NewDate = vDate
                        ' AmcExtentionDays moves the effective expiry later. Val turns a blank
                        ' value into 0 days.
                        NewDate = NewDate.AddDays(Val(objSelmeZo1.AmcExtentionDays & ""))
                        ' With effective expiry on day D, today D+10 gives "Subscription Due" and
                        ' login still works. Today D+16 passes the 15-day grace, so the button is
                        ' disabled and False is returned. Up to 15 days before D, the message is
                        ' cleared.
                        If (NewDate <= System.DateTime.Now.Date) Then
                            If (NewDate.AddDays(15) < System.DateTime.Now.Date) Then
                                lblErrMsg.Text = "Need Subscription."
                                Allok = False
                                btnLogin.Enabled = False
                            Else
                                lblErrMsg.Text = "Subscription Due."
                            End If
                        ElseIf (NewDate.AddDays(-15) <= System.DateTime.Now.Date) Then
                            lblErrMsg.Text = ""
                        End If
                    End If
                End If
            Else
                Allok = False
                lblErrMsg.Text = "You are not authorize to run this application, Contact your software vendor."
            End If
        Catch ex As Exception
            lblErrMsg.Text = "Can not validate Licence. (" & Convert.ToString(ex.Message & "") & ")"
            Allok = False
        End Try
        Return Allok
    End Function

    ''' <summary>
    ''' Starts the Google sign-in when the license allows it and all three Google values are
    ''' configured. GetSocialCredentials gets an empty tenant, the client id and the redirect URL;
    ''' the client secret is not passed here.
    ''' </summary>
    Protected Sub GoogleBtn_Click(sender As Object, e As System.EventArgs)
        Dim objSelmeZo As New SelmeZo.SelmeZo
        objSelmeZo.ValidateHRMobile(lblUserkKey.Text)

        If (objSelmeZo.GoogleLogin = True) Then
            Dim objExternalLogin As New ExternalLogin()

            Dim objHomePageComp As New SpineHREss.HomePageComp()
            Dim dtAuthConfig As New DataTable()
            dtAuthConfig = objHomePageComp.GetAuthenticationConfig()
            Dim GoogleClientId As String = String.Empty
            Dim GoogleClientSecret As String = String.Empty
            Dim GoogleRedirectUrl As String = String.Empty

            If Not dtAuthConfig Is Nothing AndAlso dtAuthConfig.Rows.Count > 0 Then
                GoogleClientId = Convert.ToString(dtAuthConfig.Rows(0)("GoogleClientId") & "")
                GoogleClientSecret = Convert.ToString(dtAuthConfig.Rows(0)("GoogleClientSecret") & "")
                GoogleRedirectUrl = Convert.ToString(dtAuthConfig.Rows(0)("GoogleRedirectUrlForMobile") & "")
            End If
            If (ValidateExternalLogin("google", dtAuthConfig)) Then
                objExternalLogin.GetSocialCredentials("google", "", GoogleClientId, GoogleRedirectUrl)
            Else
                lblErrMsg.Text = "External login settings not configured."
            End If
        Else
            lblErrMsg.Text = "External login is not activated, Please contact your Administrator."
        End If
    End Sub

    ''' <summary>
    ''' Starts the Azure AD sign-in when licensed and all four Azure values are configured. Any
    ''' exception shows a generic not-connected message.
    ''' </summary>
    Protected Sub btnAzureAD_Click(sender As Object, e As System.EventArgs)
        Try
            Dim objSelmeZo As New SelmeZo.SelmeZo
            objSelmeZo.ValidateHRMobile(lblUserkKey.Text)
            If (objSelmeZo.isAdIntegration = True) Then
                Dim objExternalLogin As New ExternalLogin()
                Dim objHomePageComp As New SpineHREss.HomePageComp()
                Dim dtAuthConfig As New DataTable()
                dtAuthConfig = objHomePageComp.GetAuthenticationConfig()
                Dim AzureADTenantId As String = String.Empty
                Dim AzureADClientId As String = String.Empty
                Dim AzureADClientSecret As String = String.Empty
                Dim AzureADRedirectUrl As String = String.Empty


                If Not dtAuthConfig Is Nothing AndAlso dtAuthConfig.Rows.Count > 0 Then
                    AzureADTenantId = Convert.ToString(dtAuthConfig.Rows(0)("AzureADTenantId") & "")
                    AzureADClientId = Convert.ToString(dtAuthConfig.Rows(0)("AzureADClientId") & "")
                    AzureADClientSecret = Convert.ToString(dtAuthConfig.Rows(0)("AzureADClientSecret") & "")
                    AzureADRedirectUrl = Convert.ToString(dtAuthConfig.Rows(0)("AzureADRedirectUrlForMobile") & "")
                End If

                If (ValidateExternalLogin("AzureAD", dtAuthConfig)) Then
                    objExternalLogin.GetSocialCredentials("AzureAD", AzureADTenantId, AzureADClientId, AzureADRedirectUrl)
                Else
                    lblErrMsg.Text = "Azure AD login settings not configured."
                End If
            Else
                lblErrMsg.Text = "Azure AD login is not activated, Please contact your Administrator."
            End If
        Catch ex As Exception
            lblErrMsg.Text = "Azure AD Not Connected...!!!"
        End Try
    End Sub

    ''' <summary>
    ''' Checks that the settings needed by a provider are non-empty in row 0. "adfs" is checked by
    ''' ExternalLogin itself. An empty table or an unknown provider gives False, and a Nothing table
    ''' raises and the Catch returns False.
    ''' </summary>
    Protected Function ValidateExternalLogin(strProvider As String, dtData As DataTable) As Boolean
        Try
            Dim objDt As New DataTable
            objDt = dtData
            Dim isValid As Boolean = False

            If objDt.Rows.Count > 0 Then
                If strProvider = "google" Then
                    ' And evaluates all three tests, and each must be non-empty for Google to
                    ' count as configured.
                    If Not Convert.ToString(objDt.Rows(0)("GoogleClientId") + "") = "" And
                        Not Convert.ToString(objDt.Rows(0)("GoogleClientSecret") + "") = "" And
                       Not Convert.ToString(objDt.Rows(0)("GoogleRedirectUrlForMobile") + "") = "" Then
                        isValid = True
                    Else
                        isValid = False
                    End If
                End If

                If strProvider = "AzureAD" Then
                    If Not Convert.ToString(objDt.Rows(0)("AzureADTenantId") + "") = "" And
                   Not Convert.ToString(objDt.Rows(0)("AzureADClientId") + "") = "" And
                   Not Convert.ToString(objDt.Rows(0)("AzureADClientSecret") + "") = "" And
                   Not Convert.ToString(objDt.Rows(0)("AzureADRedirectUrlForMobile") + "") = "" Then
                        isValid = True
                    Else
                        isValid = False
                    End If
                End If

                If strProvider = "adfs" Then
                    Dim objDataTable1 As New ExternalLogin
                    isValid = objDataTable1.ValidateExternalLogin(strProvider)
                End If
            Else
                isValid = False
            End If

            Return isValid
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Seeds the stored mobile standard setting once: only when no row exists, it copies
    ''' LocationKeyVendor and GeoAPI from appSettings, when present, and saves with the current
    ''' time.
    ''' </summary>
    Private Sub SaveMobileStdSetting()
        Try
            Dim objHomePage As New SpineHREss.HomePageComp()
            Dim dtData As New DataTable()
            dtData = objHomePage.GetMobileStdSetting()
            If (dtData.Rows.Count = 0) Then
                Dim config As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~")
                Dim appSettings As AppSettingsSection = config.GetSection("appSettings")
                If appSettings.Settings("LocationKeyVendor") IsNot Nothing Then
                    objHomePage.LocationKeyVendor = appSettings.Settings("LocationKeyVendor").Value
                End If
                If appSettings.Settings("GeoAPI") IsNot Nothing Then
                    objHomePage.GeoAPI = appSettings.Settings("GeoAPI").Value
                End If
                objHomePage.MobileStdLastModifiedDate = DateTime.Now
                objHomePage.SaveMobileStdSetting()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws a new captcha code on request without touching the rest of the form.
    ''' </summary>
    Protected Sub imgBtnRefreshCaptcha_Click(sender As Object, e As ImageClickEventArgs) Handles imgBtnRefreshCaptcha.Click
        fillCapcha()
    End Sub

    ''' <summary>
    ''' Builds a six-character code from the 62 letters and digits. The post-test loop runs for
    ''' temp1 = 0 to 5 and appends one character each pass. Session("Captcha") is overwritten each
    ''' pass and ends with the full code.
    ''' </summary>
    Private Sub fillCapcha()
        Dim str As String
        Dim temp1 As Int16 = 0
        Dim ran As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim randomBytes(3) As Byte
        str = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        Dim mystring As New System.Text.StringBuilder()
        temp1 = 0
        Do
            ran.GetBytes(randomBytes)
            ' Four random bytes form an unsigned 32-bit number, and the remainder mod 62 picks the
            ' character. A value of 100 gives 100 mod 62 = 38, the 39th character.
            mystring.Append(str(CInt(BitConverter.ToUInt32(randomBytes, 0) Mod CUInt(str.Length))))
            Session("Captcha") = mystring.ToString()

            ' Adding the current ticks to the URL makes each image request unique, so the browser
            ' fetches the new code instead of a cached image.
            imageCaptcha.ImageUrl = "GenerateCaptcha.aspx?" + DateTime.Now.Ticks.ToString()
            temp1 = temp1 + 1
        Loop While temp1 <= 5
        ran.Dispose()
    End Sub

    ''' <summary>
    ''' Renders the Session captcha code red on a white 100x30 image with a red border and writes it
    ''' to the response as JPEG. Session keys are case-insensitive, so "captcha" reads the value
    ''' fillCapcha stored as "Captcha". The caller gets the bitmap after it has been written.
    ''' </summary>
    Protected Function GenerateCaptcha() As System.Drawing.Bitmap
        Response.Clear()

        Dim bitMap As Bitmap
        Dim height As Integer = 30
        Dim rect As RectangleF
        Dim width As Integer = 100
        bitMap = New Bitmap(width, height)
        rect = New RectangleF(10, 5, 0, 0)

        Dim captchaGraphics As Graphics = Graphics.FromImage(bitMap)

        captchaGraphics.Clear(Color.White)
        captchaGraphics.SmoothingMode = SmoothingMode.AntiAlias
        captchaGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
        captchaGraphics.PixelOffsetMode = PixelOffsetMode.HighQuality

        captchaGraphics.DrawString(Session("captcha").ToString(), New Font("Bodoni MT", 12, FontStyle.Italic), Brushes.Red, rect)
        captchaGraphics.DrawRectangle(New Pen(Color.Red), 1, 1, width - 2, height - 2)

        captchaGraphics.Flush()
        Response.ContentType = "image/jpeg"
        bitMap.Save(Response.OutputStream, ImageFormat.Jpeg)
        captchaGraphics.Dispose()

        Return bitMap
    End Function

    ''' <summary>
    ''' Adds a location element for GenerateCaptcha.aspx whose authorization allows anonymous users,
    ''' so the captcha image loads before sign-in. Only the first location element in the file is
    ''' examined.
    ''' </summary>
    Private Sub SaveCaptchaSetting()
        Try
            Dim runtimeCounter As Integer = 0
            Dim bSave As Boolean = False
            Dim config As System.Configuration.Configuration = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~")
            Try
                Dim objSelmeZo1 As New SelmeZo.SelmeZo
                objSelmeZo1.ValidateHRMobile(lblUserkKey.Text)
                Dim path As String = Server.MapPath("web.config")
                If (IO.File.Exists(path)) Then
                    Dim doc As XmlDocument = New XmlDocument()
                    doc.Load(path)
                    Dim nodesystemWebNode As XmlNode = Nothing
                    If (Not doc.GetElementsByTagName("system.web") Is Nothing) Then
                        nodesystemWebNode = doc.GetElementsByTagName("system.web").Item(0)

                        If nodesystemWebNode IsNot Nothing Then
                            Dim configurationPathNode As XmlNode = Nothing
                            Dim nodeconfigurationPath As XmlElement = Nothing

                            Dim authSectionsNode As XmlNode = Nothing
                            Dim authNode As XmlElement = Nothing

                            If (Not doc.GetElementsByTagName("configuration") Is Nothing) Then
                                configurationPathNode = doc.GetElementsByTagName("configuration").Item(0)
                            End If

                            If configurationPathNode IsNot Nothing Then
                                If configurationPathNode IsNot Nothing Then
                                    If (Not doc.GetElementsByTagName("location") Is Nothing) Then
                                        nodeconfigurationPath = doc.GetElementsByTagName("location").Item(0)
                                    End If

                                    If nodeconfigurationPath Is Nothing Then
                                        nodeconfigurationPath = doc.CreateElement("location")
                                    End If

                                    ' If the first location already points at the captcha page,
                                    ' nothing is written.
                                    If nodeconfigurationPath.GetAttribute("path") = "GenerateCaptcha.aspx" Then
                                        bSave = False
                                        Exit Sub
                                    Else
                                        ' If a first location element exists with another path,
                                        ' that element is given the captcha path and the new
                                        ' system.web child, then moved to the end of
                                        ' configuration. Without one, a new element is created.
                                        nodeconfigurationPath.SetAttribute("path", "GenerateCaptcha.aspx")
                                        authSectionsNode = doc.CreateNode(XmlNodeType.Element, "system.web", "")
                                        Dim nodesystemWeb As XmlNode = doc.CreateNode(XmlNodeType.Element, "authorization", "")

                                        authNode = doc.CreateElement("allow")
                                        authNode.SetAttribute("users", "?")
                                        nodesystemWeb.AppendChild(authNode)
                                        authSectionsNode.AppendChild(nodesystemWeb)
                                        nodeconfigurationPath.AppendChild(authSectionsNode)
                                        configurationPathNode.AppendChild(nodeconfigurationPath)
                                        bSave = True
                                    End If
                                End If

                                If bSave Then
                                    doc.Save(path)
                                End If
                            End If
                        End If
                    End If
                Else
                    lblErrMsg.Text = "Configuration file missing, contact your software vendor."
                    btnLogin.BackColor = Color.FromName("#808080")
                    btnLogin.Enabled = False

                    Exit Sub
                End If
            Catch ex As Exception
                Dim msg As String = ex.Message
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends the visitor to the candidate login. It first checks the company's database connection
    ''' and user-data folder, then issues a CANDIDATELOGIN ticket and passes the encoded company
    ''' code with callfrm=CC.
    ''' </summary>
    Protected Sub btnCandidateLogin_Click(sender As Object, e As System.EventArgs)

        Dim Cp As String = ""
        If txtCompCode.Visible = True Then
            Cp = txtCompCode.Text.Trim()
        Else
            Cp = dpComp.SelectedItem.Value
        End If
        Dim Ecl As New HRLeave.EmpLogin(Cp)
        Dim erMsg As String = String.Empty
        If Not Ecl.ConnectDB(Ecl.Provider, erMsg) Then
            lblErrMsg.Text = erMsg
            Exit Sub
        End If
        Dim objSelmeZo As New SelmeZo.SelmeZo
        objSelmeZo.ValidateHRMobile(lblUserkKey.Text)

        Dim webupTemp As New HRUserSetup.PayslipUserSetUp(Convert.ToString(Ecl.Provider & ""))
        webupTemp.GetOtherWebUserSetup()

        Dim isUserDataPathExists As Boolean = False
        ' Session("Provider") is not set in this handler, so the database name used for a
        ' multi-directory path comes from whatever value Session already holds.
        SetUserDataPath(objSelmeZo, webupTemp, isUserDataPathExists)

        If isUserDataPathExists = False Then
            lblErrMsg.Text = "Can not login as User Data Directory does not exist, Contact your system administrator."
            Exit Sub
        End If

        Session("CanLoginURL") = "NO"

        System.Web.Security.FormsAuthentication.RedirectFromLoginPage("CANDIDATELOGIN", False)
        Response.Redirect("~/Candidate/CandidateLogin.aspx?CompanyCode=" & EncodeData(Cp) & "&callfrm=CC")

    End Sub

    ''' <summary>
    ''' Creates an OTP and records it for the current employee. It checks the OTP settings and the
    ''' employee's e-mail and mobile, then sends by e-mail and/or SMS. The OTP header label is built
    ''' up to name the masked destinations. It returns False and disables the submit and resend
    ''' controls when no code could be sent.
    ''' </summary>
    Private Function SendOTPPassword() As Boolean
        Try
            Dim emailflg As Boolean = True
            Dim mobileflg As Boolean = True

            Dim ObjPayPol As New HRUserSetup.PayslipUserSetUp(Convert.ToString(Session("Provider") + ""))
            Dim ObjEmpinfo As New SpineHREss.EmpInfo(Convert.ToString(Session("Provider") + ""))
            Dim ObjempLogin As New HRLeave.EmpLogin(Convert.ToString(Session("CompanyCode") + ""))

            Dim objSetup As HRUserSetup.WebSetUp
            objSetup = New HRUserSetup.WebSetUp(SpineGlobal.GAdminProvider)
            objSetup.Get2StepAuthenticationSettings()
            Dim OTPTimeDiff As TimeSpan = TimeSpan.FromMinutes(Val(objSetup.OTPTimeLimit & ""))

            Dim OTP_Key As String
            Dim Message As String
            Dim subject As String

            Dim EmailAdd As String
            Dim samsgformat As String = ""
            Dim EmpWebUserGroupIds() As String

' A new code is drawn until checkOTPExits reports that the encoded value is not already stored.
getagain:
            OTP_Key = EncodeData(getNewOTP())
            If ObjempLogin.checkOTPExits(OTP_Key) Then
                GoTo getagain
            End If

            Message = "Your One Time Authentication Code is " & DecodeData(OTP_Key)
            subject = "SpineHRMS OTP for date " & System.DateTime.Now.Date.ToString("dd-MMM-yyyy")

            ObjPayPol.WebUserSetup()
            ObjPayPol.GetOtherWebUserSetup()
            ObjEmpinfo.CallFill_EmpInfo(Session("EmpCode"))
            Dim MobileNo As String = ""
            Dim ObjSelmeZo1 As New SelmeZo.SelmeZo
            If (ObjSelmeZo1.ValidateHRMobile(lblUserkKey.Text)) Then

                MobileNo = IIf(Convert.ToString(ObjEmpinfo.Mobile & "").Trim() <> String.Empty, Convert.ToString(ObjEmpinfo.Mobile & "").Trim(), Convert.ToString(ObjSelmeZo1.mMobileNo & "").Trim())

                Dim WebUserGroupIds As String

                If Convert.ToString(MobileNo & "").Trim() <> String.Empty Then
                    WebUserGroupIds = Convert.ToString(ObjEmpinfo.WebUserGroupIds & "")
                    EmpWebUserGroupIds = WebUserGroupIds.Split(",")
                    samsgformat = "N"
                    For Each WebUserGroupId As String In EmpWebUserGroupIds
                        'Check EmpWebUserGroupIds has SA/CA rights than SMS template is considering.
                        If WebUserGroupId = "2" Or WebUserGroupId = "3" Then
                            samsgformat = "Y"
                        End If
                    Next
                End If

            End If


            ' At least one channel must be enabled, and the entry limit and time limit must be
            ' non-zero, or no code is sent.
            If Not (Convert.ToString(objSetup.OTPEmail & "") = "Y") And Not (Convert.ToString(objSetup.OTPMobile & "") = "Y") Then
                btnSubmit.Enabled = False
                imgbtnOTPResend.Enabled = False
                lblOTPHeader.Text = "Invalid Email OR Mobile Settings"
                lblOTPHeader.ForeColor = Color.Red
                Return False
            End If

            If Val(objSetup.OTPMaxEntries & "") = 0 Then
                btnSubmit.Enabled = False
                imgbtnOTPResend.Enabled = False
                lblOTPHeader.Text = "Invalid Maximum OTP entries allowed for one instance Setting"
                lblOTPHeader.ForeColor = Color.Red
                Return False
            End If

            If Val(objSetup.OTPTimeLimit & "") = 0 Then
                btnSubmit.Enabled = False
                imgbtnOTPResend.Enabled = False
                lblOTPHeader.Text = "Invalid Maximum time limit for OTP expiry Setting"
                lblOTPHeader.ForeColor = Color.Red
                Return False
            End If

            Dim msggroup As String = ""

            Dim msgtitle As String = "User Authentication"
            If ObjPayPol.MailUrl <> "" Then
                msggroup = Convert.ToString(ObjPayPol.MailUrl & "").Trim()
            End If

            Dim smsBody As String = msgtitle + " " & Message.Replace("<br/>", " ") + " "

            ' The "altemail" option, in any letter case, sends to the alternate address; any other
            ' value uses the main address. The label shows a masked address.
            If ((Convert.ToString(objSetup.OTPEmailOption & "")).ToLower() = "altemail") Then
                EmailAdd = (Convert.ToString(ObjEmpinfo.AltEmailId & "")).Trim()
                If EmailAdd <> "" Then
                    lblOTPHeader.Text = "alternate email (" + MaskEmailID(EmailAdd) + ")"
                Else
                    lblOTPHeader.Text = "alternate email"
                End If
            Else
                EmailAdd = (Convert.ToString(ObjEmpinfo.EmailAdd & "")).Trim()
                If EmailAdd <> "" Then
                    lblOTPHeader.Text = "email (" + MaskEmailID(EmailAdd) + ")"
                Else
                    lblOTPHeader.Text = "email"
                End If
            End If


            ' An enabled channel with no address clears its flag. The three tests below then
            ' decide whether the remaining channel can still deliver the code.
            If Convert.ToString(objSetup.OTPEmail & "") = "Y" Then
                If EmailAdd.Trim() = String.Empty Then
                    emailflg = False
                End If
            Else
                lblOTPHeader.Text = String.Empty
            End If


            If Convert.ToString(objSetup.OTPMobile & "") = "Y" Then
                If Convert.ToString(ObjEmpinfo.Mobile & "").Trim() = String.Empty Then
                    mobileflg = False
                End If
            End If


            ' E-mail missing while mobile is set to "N" leaves no channel, so sending stops.
            If (Not emailflg And Convert.ToString(objSetup.OTPMobile & "") = "N") Then '' one is allow & that is actif then it work 
                lblOTPMsg.Text = "OTP code not send as Email details are not available."
                lblOTPMsg.ForeColor = Color.Red
                btnSubmit.Enabled = False
                imgbtnOTPResend.Enabled = False
                lblOTPHeader.Text = String.Empty
                Return False
            End If
            If (Not mobileflg And Convert.ToString(objSetup.OTPEmail & "") = "N") Then
                lblOTPMsg.Text = "OTP code not send as Mobile details are not available."
                lblOTPMsg.ForeColor = Color.Red
                btnSubmit.Enabled = False
                imgbtnOTPResend.Enabled = False
                lblOTPHeader.Text = String.Empty
                Return False
            End If
            If Not emailflg And Not mobileflg Then
                lblOTPMsg.Text = "OTP code not send Email and Mobile details are not available."
                lblOTPMsg.ForeColor = Color.Red
                btnSubmit.Enabled = False
                imgbtnOTPResend.Enabled = False
                lblOTPHeader.Text = String.Empty
                Return False
            End If
            ' One record is saved with completion state -1. Then the same object is filled with
            ' state 0 and the new code's details, and saved again. Only when the second save
            ' succeeds are messages sent.
            ObjempLogin.OTPemp_code = ObjEmpinfo.EmpCode
            ObjempLogin.OTPIsCompleted = -1

            ObjempLogin.saveAltLoginInfo(False)

            ObjempLogin.OTPIsCompleted = 0
            ObjempLogin.OTPmobileNo = ObjEmpinfo.Mobile
            ObjempLogin.OTPemail = EmailAdd
            ObjempLogin.OTPIPAdd = Request.UserHostAddress
            ObjempLogin.otpkey = OTP_Key

            If ObjempLogin.saveAltLoginInfo(True) Then
                If Convert.ToString(objSetup.OTPEmail & "") = "Y" Then
                    If EmailAdd <> String.Empty Then
                        ' The sender is the admin e-mail address, or the recipient's own address
                        ' when no admin address is set.
                        SpineCommon.GlobalFunctions.SendEMail(IIf(Convert.ToString(ObjPayPol.AdminEmailAdd & "").Trim() <> String.Empty, Convert.ToString(ObjPayPol.AdminEmailAdd & "").Trim(), EmailAdd), EmailAdd, subject, Message, False)
                    End If
                End If
                If Convert.ToString(objSetup.OTPMobile & "") = "Y" Then
                    Dim objmob As String
                    If ObjEmpinfo.Mobile <> "" Then
                        objmob = " (" + MaskMobileNo(ObjEmpinfo.Mobile) + ")"
                    Else
                        objmob = ""
                    End If
                    ' The header becomes "email (...) and mobile (...)" when both channels are
                    ' used, or just "mobile (...)" otherwise.
                    lblOTPHeader.Text += IIf(lblOTPHeader.Text.Trim() <> String.Empty, " and mobile" + objmob, "mobile" + objmob)
                    Message = SpineCommon.GlobalFunctions.GetSMSTemplate(msggroup, smsBody)
                    SpineCommon.GlobalFunctions.SendSMS(ObjPayPol.SMSUrl, ObjPayPol.SMSSender, ObjPayPol.SMSUserId, ObjPayPol.SMSPassword, ObjEmpinfo.Mobile, Message)
                End If
            Else
                lblOTPMsg.Text = "OTP code not send."
                lblOTPMsg.ForeColor = Color.Red
                btnSubmit.Enabled = False
                lblOTPHeader.Text = String.Empty
                Return False
            End If
            lblOTPHeader.Text = "Please enter the One Time Password (OTP) which is sent to your " + lblOTPHeader.Text
            Return True

        Catch ex As Exception
            lblOTPMsg.Text = "Failed to send OTP code."
            lblOTPMsg.ForeColor = Color.Red
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Gives a six-digit code. A random UInt32 mod 899999 lies between 0 and 899998, and adding
    ''' 100000 gives 100000 to 999998. A random value of 1000000 gives 100001 + 100000 = 200001.
    ''' </summary>
    Private Function getNewOTP() As Long
        Dim randomBytes(3) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(randomBytes)
        End Using
        Dim Newotp As Long = 100000 + (BitConverter.ToUInt32(randomBytes, 0) Mod 899999UI)

        Return Newotp
    End Function

    ''' <summary>
    ''' Hides the OTP panel and clears the typed code; the login panel remains.
    ''' </summary>
    Protected Sub otppassClose_Click(sender As Object, e As ImageClickEventArgs)
        divOtpPass.Visible = False
        txtOTPPass.Text = ""
    End Sub

    ''' <summary>
    ''' Picks the landing page after a login. When no earlier redirect set IsLoginReq to "Y" and
    ''' mobile mark in/out is on, an employee with 10 or more marks today goes to the attendance
    ''' request page, with AppBaseUrl stored. Everyone else goes to homepage.aspx.
    ''' </summary>
    Private Sub RedirectForm()
        Try
            If Convert.ToString(Session("IsLoginReq")) = "" Or Convert.ToString(Session("IsLoginReq")) = "N" Then

                ' hdnIsMobileMarkInOut was filled by btnLogin_Click and survives postbacks, so
                ' this works both directly and after OTP verification.
                If Convert.ToInt32(hdnIsMobileMarkInOut.Value) = 1 Then
                    Dim TotMarkInOut As Integer = 0
                    Dim objcls_homepagecomp As New SpineHREss.HomePageComp
                    TotMarkInOut = objcls_homepagecomp.getMarkInOutCount(Session("EmpCode"), Date.Today.Date)
                    ' Ten marks today sends the user to the attendance page; nine goes to the home
                    ' page.
                    If TotMarkInOut >= 10 Then
                        Session("IsLoginReq") = "Y"
                        If Request.Url.Port = 80 Or Request.Url.Port = 443 Then
                            ' AppBaseUrl is the lower-cased request path with "/login.aspx"
                            ' removed, leaving the application base.
                            Session("AppBaseUrl") = Request.Url.GetLeftPart(System.UriPartial.Path).ToLower().Replace("/login.aspx", "")
                        Else
                            Session("AppBaseUrl") = Request.Url.GetLeftPart(System.UriPartial.Path).ToLower().Replace("/login.aspx", "")
                        End If
                        ' Passing False lets the request finish normally instead of ending it at
                        ' the redirect.
                        Response.Redirect("~/EmpReqHome.aspx?cl=" & EncodeData("attendance"), False)
                    Else
                        Session("IsLoginReq") = "N"
                        Response.Redirect("homepage.aspx")
                    End If
                Else
                    Session("IsLoginReq") = "N"
                    Response.Redirect("homepage.aspx")
                End If
            Else
                Session("IsLoginReq") = "N"
                Response.Redirect("homepage.aspx")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sends a new code. On success it re-enables submit, clears the box and shows a confirmation,
    ''' even if an earlier failure had disabled submit.
    ''' </summary>
    Protected Sub imgbtnOTPResend_Click(sender As Object, e As ImageClickEventArgs) Handles imgbtnOTPResend.Click
        Try
            If SendOTPPassword() Then
                lblOTPMsg.Text = "OTP resend successfully."
                lblOTPMsg.ForeColor = Color.FromName("#006699")
                btnSubmit.Enabled = True
                txtOTPPass.Text = String.Empty
            End If
        Catch ex As Exception
            lblOTPMsg.Text = "Failed to Resend OTP code."
            lblOTPMsg.ForeColor = Color.Red
        End Try
    End Sub
    ''' <summary>
    ''' Checks the typed OTP against the stored record within the entry and time limits. Success
    ''' marks the record complete, issues the forms ticket and navigates. A failure shows the reason
    ''' and keeps the record open unless the instance has expired.
    ''' </summary>
    Protected Sub btnSubmit_Click(sender As Object, e As System.EventArgs) Handles btnSubmit.Click
        Try

            If Not txtOTPPass.Text.Trim() = String.Empty Then
                Dim otpresend As Integer = 0
                Dim otpTimeDiff As Integer = 0
                Dim otppass As String = String.Empty
                Dim isInstanceExpired As Boolean = False

                Dim objSetup As HRUserSetup.WebSetUp
                objSetup = New HRUserSetup.WebSetUp(SpineGlobal.GAdminProvider)
                objSetup.Get2StepAuthenticationSettings()
                otpresend = Convert.ToInt32(Val(objSetup.OTPMaxEntries & ""))
                otpTimeDiff = Convert.ToInt32(Val(objSetup.OTPTimeLimit & ""))

                Dim ObjempLogin As New HRLeave.EmpLogin(Convert.ToString(Session("CompanyCode") + ""))
                ObjempLogin.OTPemp_code = Session("EmpCode")
                ' The typed code is encoded the same way SendOTPPassword stored it, so the two
                ' values can be compared.
                ObjempLogin.otpkey = EncodeData(txtOTPPass.Text.Trim())

                ' verifyAltLoginInfo gives its failure text through otppass and sets
                ' isInstanceExpired when this instance can no longer be used.
                If ObjempLogin.verifyAltLoginInfo(otpresend, otpTimeDiff, otppass, isInstanceExpired) Then
                    ObjempLogin.OTPIsCompleted = 1
                    ObjempLogin.saveAltLoginInfo(False)
                    System.Web.Security.FormsAuthentication.RedirectFromLoginPage(Session.SessionID, False)
                    RedirectForm()
                Else
                    lblOTPMsg.Text = otppass
                    lblOTPMsg.ForeColor = Color.Red
                    txtOTPPass.Text = String.Empty
                    ObjempLogin.otpkey = String.Empty
                    ' An expired instance is closed with state 1 and submit is disabled, so the
                    ' user must request a new code. Otherwise state stays 0 for another attempt.
                    If isInstanceExpired Then
                        ObjempLogin.OTPIsCompleted = 1
                        btnSubmit.Enabled = False
                    Else
                        ObjempLogin.OTPIsCompleted = 0
                    End If
                    ObjempLogin.saveAltLoginInfo(False)
                End If
            Else
                lblOTPMsg.Text = "* Please enter OTP code to proceed further."
                lblOTPMsg.ForeColor = Color.Red
            End If
        Catch ex As Exception
            lblOTPMsg.Text = "Failed to Verify OTP Code."
            lblOTPMsg.ForeColor = Color.Red
        End Try
    End Sub

End Class
