Partial Public Class Login

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''lblLoginTitle control.
    '''</summary>
    Protected WithEvents lblLoginTitle As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''clLogo control.
    '''</summary>
    Protected WithEvents clLogo As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''dpComp control.
    '''</summary>
    Protected WithEvents dpComp As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtCompCode control.
    '''</summary>
    Protected WithEvents txtCompCode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''userid control.
    '''</summary>
    Protected WithEvents userid As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''pwd control.
    '''</summary>
    Protected WithEvents pwd As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtCaptchaCode control.
    '''</summary>
    Protected WithEvents txtCaptchaCode As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''imageCaptcha control.
    '''</summary>
    Protected WithEvents imageCaptcha As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''imgBtnRefreshCaptcha control.
    '''</summary>
    Protected WithEvents imgBtnRefreshCaptcha As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''updatePanelCaptcha control.
    '''</summary>
    Protected WithEvents updatePanelCaptcha As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''pnlCaptcha control.
    '''</summary>
    Protected WithEvents pnlCaptcha As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''btnLogin control.
    '''</summary>
    Protected WithEvents btnLogin As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnCandidateLogin control.
    '''</summary>
    Protected WithEvents btnCandidateLogin As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnGoogle control.
    '''</summary>
    Protected WithEvents btnGoogle As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''btnAzureAD control.
    '''</summary>
    Protected WithEvents btnAzureAD As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''pnlExternalLogin control.
    '''</summary>
    Protected WithEvents pnlExternalLogin As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''lblErrMsg control.
    '''</summary>
    Protected WithEvents lblErrMsg As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''chkRememberMe control.
    '''</summary>
    Protected WithEvents chkRememberMe As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''lnkForgotPass control.
    '''</summary>
    Protected WithEvents lnkForgotPass As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lnkUserAgreement control.
    '''</summary>
    Protected WithEvents lnkUserAgreement As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lnkUserAgreement_ModalPopupExtender control.
    '''</summary>
    Protected WithEvents lnkUserAgreement_ModalPopupExtender As Global.AjaxControlToolkit.ModalPopupExtender

    '''<summary>
    '''lnkPrivacyPolicy control.
    '''</summary>
    Protected WithEvents lnkPrivacyPolicy As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lnkPrivacyPolicy_ModalPopupExtender control.
    '''</summary>
    Protected WithEvents lnkPrivacyPolicy_ModalPopupExtender As Global.AjaxControlToolkit.ModalPopupExtender

    '''<summary>
    '''lnkDisclaimer control.
    '''</summary>
    Protected WithEvents lnkDisclaimer As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lnkDisclaimer_ModalPopupExtender control.
    '''</summary>
    Protected WithEvents lnkDisclaimer_ModalPopupExtender As Global.AjaxControlToolkit.ModalPopupExtender

    '''<summary>
    '''lblUserkKey control.
    '''</summary>
    Protected WithEvents lblUserkKey As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''loginDiv control.
    '''</summary>
    Protected WithEvents loginDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtCurrentPass control.
    '''</summary>
    Protected WithEvents txtCurrentPass As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtNewpwd control.
    '''</summary>
    Protected WithEvents txtNewpwd As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtReEnterpwd control.
    '''</summary>
    Protected WithEvents txtReEnterpwd As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''BtnFirstLogin control.
    '''</summary>
    Protected WithEvents BtnFirstLogin As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lblErrorMsg1 control.
    '''</summary>
    Protected WithEvents lblErrorMsg1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Pwdpolicy control.
    '''</summary>
    Protected WithEvents Pwdpolicy As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''firstPass control.
    '''</summary>
    Protected WithEvents firstPass As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblOTPHeader control.
    '''</summary>
    Protected WithEvents lblOTPHeader As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtOTPPass control.
    '''</summary>
    Protected WithEvents txtOTPPass As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''imgbtnOTPResend control.
    '''</summary>
    Protected WithEvents imgbtnOTPResend As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''btnSubmit control.
    '''</summary>
    Protected WithEvents btnSubmit As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''lblOTPMsg control.
    '''</summary>
    Protected WithEvents lblOTPMsg As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''divOtpPass control.
    '''</summary>
    Protected WithEvents divOtpPass As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnEnableAutoUpgradation control.
    '''</summary>
    Protected WithEvents hdnEnableAutoUpgradation As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnIsMobileMarkInOut control.
    '''</summary>
    Protected WithEvents hdnIsMobileMarkInOut As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnSetOTPAuthentication control.
    '''</summary>
    Protected WithEvents hdnSetOTPAuthentication As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hEnSa control.
    '''</summary>
    Protected WithEvents hEnSa As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''spnUserAgreement control.
    '''</summary>
    Protected WithEvents spnUserAgreement As Global.ASP.usercontrols_useragreement_ascx

    '''<summary>
    '''PanelUA control.
    '''</summary>
    Protected WithEvents PanelUA As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''spnPrivacyPolicy control.
    '''</summary>
    Protected WithEvents spnPrivacyPolicy As Global.ASP.usercontrols_privacypolicy_ascx

    '''<summary>
    '''PanelPP control.
    '''</summary>
    Protected WithEvents PanelPP As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''spnDisclaimer control.
    '''</summary>
    Protected WithEvents spnDisclaimer As Global.ASP.usercontrols_disclaimer_ascx

    '''<summary>
    '''PanelDIS control.
    '''</summary>
    Protected WithEvents PanelDIS As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected Shadows ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
