<%@ Page Language="C#" EnableSessionState="True" %>
<%-- Test helper, deployed only by the test run. ?as=employee|manager|hr (or ?user=EmpTCode): the session a sign-in of that sample employee leaves
     (Login's keys, read through the same library calls, as behind the licence check); then ?set=key:value,key:value. --%>
<script runat="server">
    protected void Page_Load(object sender, EventArgs e)
    {
        string user = Request["as"] == "employee" ? "EMP1001" : Request["as"] == "manager" ? "MGR1002" : Request["as"] == "hr" ? "HR1003" : Request["user"];
        if (user != null) SignIn("ACME", user);
        foreach (var pair in (Request["set"] ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            Session[pair.Substring(0, pair.IndexOf(':'))] = pair.Substring(pair.IndexOf(':') + 1);
        Response.Write("ok");
    }

    void SignIn(string company, string user)
    {
        var web = new HRUserSetup.WebSetUp();
        web.ReturnWebSetup();
        Session["SpineThemeId"] = web.ApplicationTheme;
        Session["ModuleKey"] = Session["UserKey"] = SpineCommon.General.ReturnDomainName() + new SoftwareLock.SoftwareLock().SerialKey;
        Session["EnableAutoUpgradation"] = "N";
        Session["KeyOwner"] = "MobileKey";
        Session["ExternalLogin"] = false;
        Session["ExternalLoginSource"] = "";
        Session["SingleSignOn"] = "N";
        Session["CompanyCode"] = company;
        Session["dtType"] = new SelmeZo.SelmeZo().UserDatabaseType;
        var emp = new HRLeave.EmpLogin(company) { EmpTCode = user };
        string msg = "";
        if (!emp.ValidateUser(ref msg, true, false, "")) throw new Exception("no sample employee " + user + " " + msg);
        Session["IsWebupgrade"] = emp.checkUpgradeNo(SpineWorkFlow.WebUpgrade.latestMinor_webversion.ToString()) && emp.ValidateWebVersion(SpineWorkFlow.WebUpgrade.latestMajor_webversion_str, ref msg) ? "N" : "Y";
        Session["EmpCode"] = emp.Empcode;
        Session["EmpName"] = emp.EmpName;
        Session["EmpTCode"] = emp.EmpTCode;
        Session["Provider"] = emp.Provider;
        Session["PayrollUser"] = "0";
        emp.SetGradeBranchRights(1);
        Session["CheckUserGrade"] = emp.CheckUserGrade;
        Session["CheckUserBranch"] = emp.CheckUserBranch;
        Session["CheckUserEmpinfo"] = emp.CheckUserEmpinfo;
        Session["EmpGrade"] = emp.Grade;
        Session["EmpBranch"] = emp.Branch;
        Session["EmpDept"] = emp.Dept;
        Session["EmpJoinDate"] = emp.EmpJoinDate;
        Session["EmpLeftDate"] = emp.EmpLeftDate;
        Session["IsWebPayrollDB"] = emp.IsWebPayroll;
        Session["CompanyName"] = emp.CompanyName;
        Session["CompanyId"] = emp.CompanyId;
        Session["UserType"] = emp.UserType;
        Session["EmpEmail"] = emp.Email;
        Session["EmpMobile"] = emp.EmpMobile;
        Session["NickName"] = emp.NickName == "" ? emp.EmpName : emp.NickName;
        Session["EmpGreet"] = emp.EmpGreet == "" ? "Welcome" : emp.EmpGreet;
        var setup = new HRUserSetup.PayslipUserSetUp(emp.Provider);
        setup.GetOtherWebUserSetup();
        setup.GetHideChangePasswordSetUp();
        setup.GetHRMobileSett();
        double size;
        Session["FileUploadSize"] = double.TryParse(setup.AllowUploadingFileUpToX, out size) && size != 0 ? setup.AllowUploadingFileUpToX : "2";
        Session["MapDocPath"] = setup.MobDocPath;
        Session["UseCommonUserData"] = "N";
        Session["ClientLogo"] = setup.ClientLogo;
        Session["MarkWebAtten"] = emp.MarkWebAtten;
        emp.SetRoleWiseRights(emp.Empcode);
        foreach (var r in new[] { "GR", "BR", "DEPT", "DIV", "GRP", "UNIT", "CAT", "ALL" })
        {
            Session["Restrict" + r] = typeof(HRLeave.EmpLogin).GetProperty("Restrict_role_" + r).GetValue(emp, null);
            Session["Allow" + r] = typeof(HRLeave.EmpLogin).GetProperty("Allow_role_" + r).GetValue(emp, null);
        }
        Session["PayLastUpdate"] = emp.PayLastUpdate.ToString();
        Session["WebLastUpdate"] = emp.WebLastUpdate.ToString();
        Session["WebVer"] = emp.WebVersion;
        Session["DbTypeId"] = emp.DbTypeId;
        Session["IsMobileMarkInOut"] = emp.IsMobileMarkInOut;
        Session["HideChangePasswordOption"] = setup.HideChangePasswordOption;
        Session["IsLoginReq"] = "N";
        SpineHREss.ESSDataFilter.GetDataFilter(emp.Provider);
        emp.UpdateSessionID(emp.Empcode, Session.SessionID, emp.Provider, false);
        FormsAuthentication.SetAuthCookie(Session.SessionID, false);
    }
</script>
