/*
 * Lets an admin view and change mobile app settings kept in the site's root Web.config
 * appSettings, in a stored HomePageComp record and in the WebSetUp store. On the first GET it
 * fills the vendor list, copies the stored values into the controls, and keeps a snapshot of the
 * old values in ViewState. It then seeds the HomePageComp record from Web.config if no record
 * exists yet. Saving writes the vendor, geolocation key and captcha flag, stores the logo, then
 * compares the logo against the snapshot and logs any snapshot rows that received a new value. A
 * second button copies SMTP and SMS configuration from the database into Web.config.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Web.SessionState;
using System.Web.UI.HtmlControls;
using System.Configuration;
using System.Net.Configuration;
using SpineCommon;
using SpineHREss;
using WebConnection;
using HRUserSetup;
using System.IO;
using Microsoft.VisualBasic;

public partial class StdSettings : System.Web.UI.Page, IRequiresSessionState
{
    /// <summary>
    /// Created again in btnSave_Click and loadSettings before each use, so no WebSetUp state is
    /// carried between methods or requests.
    /// </summary>
    private WebSetUp objWebSetUp;

    #region "Event Handling"
    /// <summary>
    /// The message is cleared and the employee and role calls run on every request, postbacks
    /// included, before any setting is read or written.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        lblMsg.Text = "";
        General.GetCurrentEmp();
        General.ValidateRoleEmp("2");

        if (!IsPostBack)
        {
            // The list setup runs only on the first GET. Postbacks rely on the list kept in
            // ViewState.
            // These values must match what is stored under LocationKeyVendor, or loadSettings
            // cannot select the stored vendor.
            ddlLocationKeyVendor.Items.Clear();
            ddlLocationKeyVendor.Items.Add(new ListItem("Google", "Google"));
            ddlLocationKeyVendor.Items.Add(new ListItem("ArcGIS", "ArcGIS"));
            ddlLocationKeyVendor.Items.Add(new ListItem("LocationIQ", "LocationIQ"));
            // loadSettings must run after the list is filled, because it selects the stored vendor
            // by value and can only match an existing item.
            loadSettings();
            // Runs after loadSettings, so the controls are filled even when no HomePageComp record
            // exists yet.
            SaveMobileStdSetting();
        }
   }
    /// <summary>
    /// ASP.NET only accepts a Page.Theme assignment in or before PreInit, which is why the theme is
    /// set here and not in Page_Load.
    /// </summary>
    private void Page_PreInit(Object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }
    /// <summary>
    /// Edits to Web.config are held in memory until rootWebConfig1.Save(). The HomePageComp record
    /// is written just before that save, and the WebSetUp and log writes come after it, so a
    /// failure partway leaves the earlier stores already updated.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            string strErrMsg = "";
            // Opens the application's root Web.config. Changes to app.Settings change only the
            // in-memory copy until Save is called.
            Configuration rootWebConfig1 = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~");
            AppSettingsSection app = (AppSettingsSection)rootWebConfig1.GetSection("appSettings");

            // An empty selection removes the key in both branches. Otherwise the existing value is
            // overwritten, or the key is added when it is absent.
            if (app.Settings["LocationKeyVendor"] != null)
            {
                if (Convert.ToString(ddlLocationKeyVendor.SelectedValue) == "")
                    rootWebConfig1.AppSettings.Settings.Remove("LocationKeyVendor");
                else
                    app.Settings["LocationKeyVendor"].Value = Convert.ToString(ddlLocationKeyVendor.SelectedValue);
            }
            else
            {
                if (Convert.ToString(ddlLocationKeyVendor.SelectedValue) == "")
                    rootWebConfig1.AppSettings.Settings.Remove("LocationKeyVendor");
                else
                    app.Settings.Add("LocationKeyVendor", Convert.ToString(ddlLocationKeyVendor.SelectedValue));
            }

            // Emptiness is tested on the trimmed text, but a non-empty key is stored untrimmed.
            // For example, " abc " is saved with its spaces.
            if (app.Settings["GeoAPI"] != null)
            {
                if (txtGeolocationKey.Text.Trim() == "")
                    rootWebConfig1.AppSettings.Settings.Remove("GeoAPI");
                else
                    app.Settings["GeoAPI"].Value = txtGeolocationKey.Text;
            }
            else
            {
                if (txtGeolocationKey.Text.Trim() == "")
                    rootWebConfig1.AppSettings.Settings.Remove("GeoAPI");
                else
                    app.Settings.Add("GeoAPI", txtGeolocationKey.Text);
            }
            // The captcha flag is always written as "Y" or "N" and never removed, so after one
            // save loadSettings will always find the key.
            string strCheck = string.Empty;
            if (chkCaptchaCode.Checked)
            {
                strCheck = "Y";
            }
            else
            {
                strCheck = "N";
            }
            if (app.Settings["SetCaptchaAuthentication"] != null)
            {
                app.Settings["SetCaptchaAuthentication"].Value = strCheck;
            }
            else
            {
                app.Settings.Add("SetCaptchaAuthentication", strCheck);
            }

            // Mirrors the vendor and key into the HomePageComp record with the current time, so
            // that record and Web.config hold the same values.
            HomePageComp hsetting = new HomePageComp();

            hsetting.LocationKeyVendor = Convert.ToString(ddlLocationKeyVendor.SelectedValue);
            hsetting.GeoAPI = Convert.ToString(txtGeolocationKey.Text);
            hsetting.MobileStdLastModifiedDate = System.DateTime.Now;
            hsetting.SaveMobileStdSetting();
            rootWebConfig1.Save();

            objWebSetUp = new WebSetUp(SpineGlobal.GAdminProvider);

            // createWebTable also writes the logo's current value into the ViewState snapshot. The
            // snapshot read below therefore already carries the newValue and LogDesc needed for
            // logging.
            if (objWebSetUp.SaveWebSetUpNew(createWebTable()))
            {
                if (ViewState["dtMobileSettings"] != null)
                {
                    DataTable dtWeb = (DataTable)ViewState["dtMobileSettings"];
                    saveSettingsLog(dtWeb);
                }

                lblMsg.Text = "Settings saved successfully";
                // Reloading builds a fresh snapshot from the saved values, so a later save
                // compares against what was just stored rather than the page's first values.
                loadSettings();
            }
            else
            {
                lblMsg.Text = "Something Went Wrong.";
            }
        }
        catch (Exception ex)
        {
            // Any exception ends up here with one generic message. How many of the stores were
            // already updated depends on which step threw.
            lblMsg.Text = "Something Went Wrong.";
        }
    }
    /// <summary>
    /// Keys absent from Web.config leave their control unchanged. Setting SelectedValue to a value
    /// not in the list throws, which jumps to the catch and skips the logo load and the snapshot.
    /// </summary>
    private void loadSettings()
    {
        try
        {
            Configuration rootWebConfig1 = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~");
            AppSettingsSection app = (AppSettingsSection)rootWebConfig1.GetSection("appSettings");
           
             if (app.Settings["GeoAPI"] != null)
                txtGeolocationKey.Text = app.Settings["GeoAPI"].Value;
            
             if (app.Settings["LocationKeyVendor"] != null)
                 ddlLocationKeyVendor.SelectedValue = app.Settings["LocationKeyVendor"].Value;

             if (app.Settings["SetCaptchaAuthentication"] != null)
             {
                 // Only the exact value "Y" checks the box; any other stored value unchecks it.
                 if (Convert.ToString(app.Settings["SetCaptchaAuthentication"].Value ?? "") == "Y")
                 {
                     chkCaptchaCode.Checked = true;
                 }
                 else
                 {
                     chkCaptchaCode.Checked = false;
                 }
             }

           
            objWebSetUp = new WebSetUp(SpineGlobal.GAdminProvider);
            // This empty table is replaced by the snapshot built a few lines below.
            DataTable dtSettingsLog = new DataTable();
            // Loads the stored mobile settings into the object; MobileLogo is then read from it.
            objWebSetUp.getMobileSettings();
            txtLogoImagePath.Text = objWebSetUp.MobileLogo;

            string strValue = string.Empty;
            string strText = string.Empty;

            // Builds the snapshot table, keyed on control ClientID, with TopMenuName and
            // ModuleName filled in by default for each new row.
            dtSettingsLog = createSettingsLogTable("Mobile", "Mobile -> Settings ");
            // Mode "I" records the current value as oldValue with ActionId "1". newValue stays
            // DBNull, so saveSettingsLog ignores the row unless a later update fills it.
            insertUpdateDt(dtSettingsLog, "Mobile login page logo", txtLogoImagePath.ClientID, txtLogoImagePath.Text, "I", "1");
            insertUpdateDt(dtSettingsLog, "Set Captcha Authentication", chkCaptchaCode.ClientID, chkCaptchaCode.Checked ? "checked" : "unchecked", "I", "1");
            // Kept in ViewState so that the save postback can compare the submitted values against
            // the values shown when the page loaded.
            ViewState["dtMobileSettings"] = dtSettingsLog;
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = "Something went wrong.";
        }
    }
    /// <summary>
    /// Returns a one-row WebSetUp table holding the logo path under SetupType "MobileLogo" and, as
    /// a side effect, records the logo's new value in the snapshot. When no snapshot exists, dtWeb
    /// has no columns, so insertUpdateDt leaves it untouched.
    /// </summary>
    private DataTable createWebTable()
    {

        DataTable dtWeb = new DataTable();

        if (ViewState["dtMobileSettings"] != null)
        {
            dtWeb = (DataTable)ViewState["dtMobileSettings"];
        }


        DataTable dt = new DataTable("WebSetUp");
        DataRow dr = null;

        dt.Columns.Clear();
        dt.Columns.Add("SetupType");
        dt.Columns.Add("SetupValue");
        dt.Columns.Add("DisplayValue");


        dr = dt.NewRow();
        dr["SetupType"] = "MobileLogo";
        dr["SetupValue"] = txtLogoImagePath.Text;
        dr["DisplayValue"] = "MobileSettings";
        dt.Rows.Add(dr);

        // Mode "U" with ActionId "2". The logo is the only snapshot row given a new value, so only
        // a logo change can reach the log.
        insertUpdateDt(dtWeb, "", txtLogoImagePath.ClientID, txtLogoImagePath.Text, "U", "2");
        ViewState["dtMobileSettings"] = dtWeb;
        return dt;
    }
    /// <summary>
    /// Keeps one snapshot row per control. "I" adds the old value, "U" fills newValue and LogDesc
    /// when the value differs, and "C" adds a row that carries only a log text. Any other action
    /// does nothing. Exceptions are swallowed, including a null title or value at Trim and a
    /// duplicate ctrlID on insert, which breaks the table's primary key.
    /// </summary>
    private void insertUpdateDt(DataTable dt, String mTitle, String ctrlID, String ctrlValue, String mAction, String mUserAction)
    {
        try
        {

            if (dt != null)
            {
                mTitle = mTitle.Trim();
                ctrlValue = ctrlValue.Trim();


                // These columns come from createSettingsLogTable; a table built any other way is
                // skipped entirely.
                if (dt.Columns.Contains("ctrlID") && dt.Columns.Contains("oldValue") && dt.Columns.Contains("newValue") && dt.Columns.Contains("fieldCaption"))
                {
                    if (mAction == "I")
                    {
                        DataRow dr = dt.NewRow();
                        dr["fieldCaption"] = mTitle;
                        dr["ctrlID"] = ctrlID;
                        dr["oldValue"] = ctrlValue;
                        dr["ActionId"] = mUserAction;
                        dt.Rows.Add(dr);
                    }
                    else if (mAction == "U")
                    {
                        String oldValue = "";
                        String newValue = "";
                        String strM = "";
                        // Looks the row up by the same ClientID that the "I" step stored, so the
                        // old and new values match up.
                        DataRow[] dr = dt.Select("ctrlID = '" + ctrlID + "'");
                        if (dr != null)
                        {
                            if (dr.Length > 0)
                            {
                                // Both sides were trimmed, so a change in whitespace only is not
                                // treated as a change. Example: old "logo.png", new "" gives
                                // "Mobile login page logo has been changed from logo.png to
                                // Blank".
                                if (Convert.ToString(dr[0]["oldValue"] + "") != ctrlValue)
                                {
                                    dr[0]["newValue"] = ctrlValue;
                                    dr[0]["ActionId"] = mUserAction;
                                    oldValue = Convert.ToString(dr[0]["oldValue"] + "").Trim() == "" ? "Blank" : Convert.ToString(dr[0]["oldValue"] + "").Trim();
                                    newValue = ctrlValue.Trim() == "" ? "Blank" : ctrlValue.Trim();
                                    strM = Convert.ToString(dr[0]["fieldCaption"] + "") + " has been changed from " + oldValue + " to " + newValue;

                                    // LogDesc is capped at 255 characters; a longer message is
                                    // cut, not rejected.
                                    if (strM.Length > 255)
                                        dr[0]["LogDesc"] = strM.Substring(0, 255);
                                    else
                                        dr[0]["LogDesc"] = strM;
                                }
                            }
                        }
                    }
                    else if (mAction == "C")
                    {
                        // The row gets a non-null newValue, so saveSettingsLog will write it.
                        // mTitle is used as the whole log text.
                        DataRow dr = dt.NewRow();
                        dr["ctrlID"] = ctrlID;
                        dr["newValue"] = ctrlValue;

                        if (mTitle.Length > 255)
                            dr["LogDesc"] = mTitle.Substring(0, 255);
                        else
                            dr["LogDesc"] = mTitle;
                        dr["ActionId"] = mUserAction;
                        dt.Rows.Add(dr);
                    }
                }
            }
        }
        catch (Exception ex)
        {
        }
    }
    /// <summary>
    /// Every column is a string, and ctrlID is the primary key, so each control can have at most
    /// one row. The menu and module names become column defaults, trimmed and cut to 100
    /// characters; a blank name leaves no default. A null argument throws at Trim and the method
    /// returns null.
    /// </summary>
    public System.Data.DataTable createSettingsLogTable(string DTopMenuName, string DModuleName)
    {
        System.Data.DataTable dt = null;
        try
        {
            dt = new System.Data.DataTable();
            dt.Columns.Add(new System.Data.DataColumn("TopMenuName", System.Type.GetType("System.String")));
            dt.Columns.Add(new System.Data.DataColumn("ModuleName", System.Type.GetType("System.String")));
            dt.Columns.Add(new System.Data.DataColumn("fieldCaption", System.Type.GetType("System.String")));
            dt.Columns.Add(new System.Data.DataColumn("ctrlID", System.Type.GetType("System.String")));
            dt.Columns.Add(new System.Data.DataColumn("oldValue", System.Type.GetType("System.String")));
            dt.Columns.Add(new System.Data.DataColumn("newValue", System.Type.GetType("System.String")));
            dt.Columns.Add(new System.Data.DataColumn("LogDesc", System.Type.GetType("System.String")));
            dt.Columns.Add(new System.Data.DataColumn("ActionId", System.Type.GetType("System.String")));
            // This key is what makes a second "I" insert for the same control fail.
            dt.PrimaryKey = new System.Data.DataColumn[] { dt.Columns["ctrlID"] };
            if (DTopMenuName.Trim() != "")
            {
                if (DTopMenuName.Trim().Length > 100)
                    dt.Columns["TopMenuName"].DefaultValue = DTopMenuName.Trim().Substring(0, 100);
                else
                    dt.Columns["TopMenuName"].DefaultValue = DTopMenuName.Trim();
            }
            if (DModuleName.Trim() != "")
            {
                if (DModuleName.Trim().Length > 100)
                    dt.Columns["ModuleName"].DefaultValue = DModuleName.Trim().Substring(0, 100);
                else
                    dt.Columns["ModuleName"].DefaultValue = DModuleName.Trim();
            }
            // Rows start with a null newValue. saveSettingsLog relies on this to skip fields that
            // did not change.
            dt.Columns["newValue"].DefaultValue = DBNull.Value;

            return dt;
        }
        catch (Exception ex)
        {
            dt = null;
            return null;
        }
    }
    /// <summary>
    /// Writes one UserWebLog entry for each snapshot row whose newValue was set. The same object is
    /// reused, and every property is overwritten before each saveUserWebLog call.
    /// </summary>
    private void saveSettingsLog(DataTable dt)
    {
        try
        {
            if (dt != null)
            {
                DataRow[] dr = dt.Select("newValue IS NOT NULL");
                if (dr != null)
                {
                    UserWebLog objModule = new UserWebLog();
                    for (int i = 0; i < dr.Length; i++)
                    {
                        objModule.LogDesc = Convert.ToString(dr[i]["LogDesc"]);
                        objModule.TopMenuName = Convert.ToString(dr[i]["TopMenuName"]);
                        objModule.ModuleName = Convert.ToString(dr[i]["ModuleName"]);
                        objModule.Emp_code = General.GetCurrentEmp();
                        objModule.UserType = 2;
                        objModule.LogDate = GlobalFunctions.getDateTimeNow();
                        // Conversion.Val reads the leading number, so "2" becomes 2 and a
                        // non-numeric or empty value becomes 0.
                        objModule.ActionId = Convert.ToInt32(Conversion.Val(dr[i]["ActionId"] + ""));
                        objModule.UserIP = Request.UserHostAddress;

                        objModule.saveUserWebLog(false);
                    }
                }
            }
        }
        catch (Exception ex)
        {
        }
    }
    /// <summary>
    /// Reads the first SMTP row and the first SMS row through the provider held in Session, and
    /// copies them into system.net/mailSettings and appSettings. Nothing is saved when no SMTP row
    /// exists, and the SMS keys are written only when an SMS row also exists.
    /// </summary>
    protected void btnGenerateSMTP_Click(object sender, EventArgs e)
    {
        try
        {
            HomePageComp tmpUser = new HomePageComp(Convert.ToString(Session["Provider"]));
            DataTable dtSMTP = tmpUser.GetSMTPConfig();
            DataTable dtSMS = tmpUser.GetSMSConfig();
            if (dtSMTP != null && dtSMTP.Rows.Count > 0)
            {
                Configuration file = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~");
                MailSettingsSectionGroup mailSettings = (MailSettingsSectionGroup)file.GetSectionGroup("system.net/mailSettings");
                string fileName = Server.MapPath("~/Web.config");
                // Web.config is saved only inside this check. If the file is not found on disk, no
                // setting is written and lblMsg stays empty.
                if (System.IO.File.Exists(fileName))
                {
                    mailSettings.Smtp.Network.Host = Convert.ToString(dtSMTP.Rows[0]["Host"]).Trim();
                    // The port goes through Conversion.Val: "587" becomes 587, and empty text
                    // becomes 0.
                    mailSettings.Smtp.Network.Port = Convert.ToInt32(Conversion.Val(dtSMTP.Rows[0]["Port"] + ""));
                    mailSettings.Smtp.Network.UserName = Convert.ToString(dtSMTP.Rows[0]["UserName"]).Trim();
                    mailSettings.Smtp.Network.Password = Convert.ToString(dtSMTP.Rows[0]["Password"]).Trim();
                   // SSL is enabled only when the column holds exactly "1".
                   if (Convert.ToString(dtSMTP.Rows[0]["EnableSSL"]) == "1")
                       mailSettings.Smtp.Network.EnableSsl = true;
                   else
                       mailSettings.Smtp.Network.EnableSsl = false;
                   AppSettingsSection app = (AppSettingsSection)file.GetSection("appSettings");
                   // When the key already exists, a blank value removes it. When the key is
                   // absent, it is added even if the value is blank.
                   if (app.Settings["EnableTLS12"] != null)
                   {
                       if (Convert.ToString(dtSMTP.Rows[0]["EnableTLS12"]).Trim() == "")
                           app.Settings.Remove("EnableTLS12");
                       else
                           app.Settings["EnableTLS12"].Value = Convert.ToString(dtSMTP.Rows[0]["EnableTLS12"]).Trim();
                   }
                   else
                   {
                       app.Settings.Add("EnableTLS12", Convert.ToString(dtSMTP.Rows[0]["EnableTLS12"]).Trim());
                   }


                    // Each SMS key follows the same rule as EnableTLS12. Several appSettings keys
                    // ending in "Pre" take their value from columns ending in "Par".
                    if (dtSMS != null && dtSMS.Rows.Count > 0)
                    {
                        if (app.Settings["SMSUrl"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["SMSUrl"]).Trim() == "")
                                app.Settings.Remove("SMSUrl");
                            else
                                app.Settings["SMSUrl"].Value = Convert.ToString(dtSMS.Rows[0]["SMSUrl"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("SMSUrl", Convert.ToString(dtSMS.Rows[0]["SMSUrl"]).Trim());
                        }
                        if (app.Settings["SenderIdPre"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["SenderIdPar"]).Trim() == "")
                                app.Settings.Remove("SenderIdPre");
                            else
                                app.Settings["SenderIdPre"].Value = Convert.ToString(dtSMS.Rows[0]["SenderIdPar"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("SenderIdPre", Convert.ToString(dtSMS.Rows[0]["SenderIdPar"]).Trim());
                        }

                        if (app.Settings["SenderIdVal"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["SenderIdVal"]).Trim() == "")
                                app.Settings.Remove("SenderIdVal");
                            else
                                app.Settings["SenderIdVal"].Value = Convert.ToString(dtSMS.Rows[0]["SenderIdVal"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("SenderIdVal", Convert.ToString(dtSMS.Rows[0]["SenderIdVal"]).Trim());
                        }
                        
                        if (app.Settings["UserIdPre"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["UserIdPar"]).Trim() == "")
                                app.Settings.Remove("UserIdPre");
                            else
                                app.Settings["UserIdPre"].Value = Convert.ToString(dtSMS.Rows[0]["UserIdPar"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("UserIdPre", Convert.ToString(dtSMS.Rows[0]["UserIdPar"]).Trim());
                        }
                        if (app.Settings["UserIdVal"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["UserIdVal"]).Trim() == "")
                                app.Settings.Remove("UserIdVal");
                            else
                                app.Settings["UserIdVal"].Value = Convert.ToString(dtSMS.Rows[0]["UserIdVal"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("UserIdVal", Convert.ToString(dtSMS.Rows[0]["UserIdVal"]).Trim());
                        }
                        if (app.Settings["PassPre"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["PassPar"]).Trim() == "")
                                app.Settings.Remove("PassPre");
                            else
                                app.Settings["PassPre"].Value = Convert.ToString(dtSMS.Rows[0]["PassPar"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("PassPre", Convert.ToString(dtSMS.Rows[0]["PassPar"]).Trim());
                        }
                        if (app.Settings["PassVal"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["PassVal"]).Trim() == "")
                                app.Settings.Remove("PassVal");
                            else
                                app.Settings["PassVal"].Value = Convert.ToString(dtSMS.Rows[0]["PassVal"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("PassVal", Convert.ToString(dtSMS.Rows[0]["PassVal"]).Trim());
                        }
                        if (app.Settings["MobPre"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["MobPar"]).Trim() == "")
                                app.Settings.Remove("MobPre");
                            else
                                app.Settings["MobPre"].Value = Convert.ToString(dtSMS.Rows[0]["MobPar"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("MobPre", Convert.ToString(dtSMS.Rows[0]["MobPar"]).Trim());
                        }
                        if (app.Settings["MsgPre"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["MsgPar"]).Trim() == "")
                                app.Settings.Remove("MsgPre");
                            else
                                app.Settings["MsgPre"].Value = Convert.ToString(dtSMS.Rows[0]["MsgPar"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("MsgPre", Convert.ToString(dtSMS.Rows[0]["MsgPar"]).Trim());
                        }
                        if (app.Settings["MobNoPre"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["MobNoPrePar"]).Trim() == "")
                                app.Settings.Remove("MobNoPre");
                            else
                                app.Settings["MobNoPre"].Value = Convert.ToString(dtSMS.Rows[0]["MobNoPrePar"]).Trim();
                        }
                        else
                        {
                            app.Settings.Add("MobNoPre", Convert.ToString(dtSMS.Rows[0]["MobNoPrePar"]).Trim());
                        }
                        if (app.Settings["SMSEnableTLS12"] != null)
                        {
                            if (Convert.ToString(dtSMS.Rows[0]["EnableTLS12"]).Trim() == "")
                                app.Settings.Remove("SMSEnableTLS12");
                            else
                                app.Settings["SMSEnableTLS12"].Value = Convert.ToString(dtSMS.Rows[0]["EnableTLS12"]).Trim();
                        }
                        else
                        {
                            // Indexing a column the SMS table lacks throws. In that case the key
                            // is added with the value "NO".
                            try
                            {
                                    app.Settings.Add("SMSEnableTLS12", Convert.ToString(dtSMS.Rows[0]["EnableTLS12"]).Trim());
                            }
                            catch (Exception ex1)
                            {
                                    app.Settings.Add("SMSEnableTLS12", "NO");
                            }

                        }
                       
                       
                    }
                   // A single save writes both the mail section and the appSettings changes made
                   // above.
                   file.Save();
                        lblMsg.Text = "Data updated successfully.";
                    }
               }
            else
            {
                // Shown when the SMTP query returns no rows, or null.
                lblMsg.Text = " Kindly Click on 'Save SMTP for Mobile HR' from HRMS (Admin => Std. Settings => SMTP)'.";
            }
       }
        catch (Exception ex)
        {
            lblMsg.Text = "Something went wrong..";
        }
    }

    /// <summary>
    /// Sends Content as an XML file attachment and ends the response. Response.End raises
    /// ThreadAbortException; the runtime raises it again after the empty catch, so no code after
    /// the call runs.
    /// </summary>
    private void DirectDownload(string FileName, string Content)
    {
        try
        {
            Response.Clear();
            Response.Buffer = true;
            Response.AddHeader("content-disposition", "attachment;filename=" + FileName);
            Response.Charset = "";
            Response.ContentType = "text/xml";
            using (System.IO.StringWriter sw = new System.IO.StringWriter())
            {
                HtmlTextWriter hw = new HtmlTextWriter(sw);
                hw.Write(Content);
                Response.Output.Write(sw.ToString());
                Response.Flush();
                Response.End();

            }
        }
        catch (Exception ex)
        {
        }
    }
    #endregion

    /// <summary>
    /// Seeds the HomePageComp record from Web.config only when GetMobileStdSetting returns no rows,
    /// so an existing record is never overwritten here. Keys absent from Web.config leave their
    /// properties unset, and any exception, including a null result, is swallowed.
    /// </summary>
    private void SaveMobileStdSetting()
    {
        try
        {
            HomePageComp hsetting = new HomePageComp();

            DataTable dtMobileStd = new DataTable();
            dtMobileStd = hsetting.GetMobileStdSetting();

            if (dtMobileStd.Rows.Count == 0)
            {
                Configuration rootWebConfig1 = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration("~");
                AppSettingsSection app = (AppSettingsSection)rootWebConfig1.GetSection("appSettings");

                if (app.Settings["LocationKeyVendor"] != null)
                    hsetting.LocationKeyVendor = app.Settings["LocationKeyVendor"].Value;

                if (app.Settings["GeoAPI"] != null)
                    hsetting.GeoAPI = app.Settings["GeoAPI"].Value;

                hsetting.MobileStdLastModifiedDate = System.DateTime.Now;
                hsetting.SaveMobileStdSetting();
            }
        }
        catch
        { 
        }
    }  
}
