/*
 * Holds static version numbers and an upgrade flag that are shared by the whole application, and
 * provides two upgrade helpers. WriteConfigfile adds a web.config to the user data folder so that
 * PDF, Word and Excel files in it cannot be downloaded directly. UpgradeNewMenu takes the SQL
 * scripts from GetNewMenu and runs them one at a time through the class's shared string builder,
 * command and database object.
 */
using SpineCommon;
using SpineDBCommon.Interface;
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Web;

namespace SpineWorkFlow
{
    public partial class WebUpgrade
    {
        #region All Members

        public static int payroll_MajorWebversion = 411;
        public static int payroll_MinorWebversion = 4114;
        public static int latestMajor_webversion = 609;
        /// <summary>
        /// This is the dotted form of latestMajor_webversion (609 becomes "6.0.9"), so the two
        /// values must be changed together.
        /// </summary>
        public static string latestMajor_webversion_str = "6.0.9";
        public static int latestMinor_webversion = 6903;
        /// <summary>Color of HRMS module upgrade web version</summary>
        public static string hrms_UpgradeColor = "#e49bf5";
        public static int latestMinor_daversion = 6401;
        public static int latestMinor_darversion = 6400;
        public static int latestMinor_edsversion = 6404;
        /// <summary>
        /// Static, so every request in the application domain sees the same value.
        /// </summary>
        public static bool isUpgradeInProgress = false;

        #endregion All Members

        #region Methods
        protected void WriteConfigfile()
        {
            try
            {
                // A missing session key becomes an empty string, so the file is written only when
                // the value is exactly "N".
                if (Convert.ToString(HttpContext.Current.Session["UseCommonUserData"]) == "N")
                {
                    string strdbPath = "";
                    StringBuilder sb1 = new StringBuilder();
                    sb1.AppendLine(@"<?xml version=""1.0"" encoding=""utf-8""?>");
                    sb1.AppendLine(@"<configuration>");
                    sb1.AppendLine(@"  <system.webServer>");
                    sb1.AppendLine(@"    <handlers>");
                    // These handlers map each extension to HttpForbiddenHandler, so IIS refuses
                    // those files from this folder.
                    sb1.AppendLine(@"      <add name=""BlockStaticFiles1"" path=""*.pdf"" verb=""*"" type=""System.Web.HttpForbiddenHandler"" resourceType=""File"" />");
                    sb1.AppendLine(@"      <add name=""BlockStaticFiles2"" path=""*.docx"" verb=""*"" type=""System.Web.HttpForbiddenHandler"" resourceType=""File"" />");
                    sb1.AppendLine(@"      <add name=""BlockStaticFiles3"" path=""*.xlsx"" verb=""*"" type=""System.Web.HttpForbiddenHandler"" resourceType=""File"" />");
                    sb1.AppendLine(@"    </handlers>");
                    sb1.AppendLine(@"  </system.webServer>");
                    sb1.AppendLine(@"</configuration>");

                    if (!GlobalFunctions.CheckDirectoryExists_Create(GlobalFunctions.GetUserDataPath(strdbPath)))
                    {
                    }
                    string Configfile = Path.Combine(GlobalFunctions.GetUserDataPath(strdbPath), "web.config");
                    // An existing web.config is never overwritten, so changes to this handler list
                    // do not reach folders that already have one.
                    if (!File.Exists(Configfile))
                    {
                        File.WriteAllText(Configfile, Convert.ToString(sb1));
                    }
                }
            }
            catch (Exception ex)
            {


            }
        }
        /// <summary>
        /// Update new menu without upgrading the version (only to add new menu)
        /// </summary>
        public bool UpgradeNewMenu()
        {
            bool functionReturnValue = false;
            try
            {
                List<string> _newMenuScript = new List<string>();
                _newMenuScript = GetNewMenu();

                if (_newMenuScript.Count > 0)
                {
                    foreach (string newMenuScript in _newMenuScript)
                    {
                        // The builder and command are reused for each script, so each one is
                        // cleared first; the scripts run with no parameters.
                        sb.Clear();
                        sb.Append(newMenuScript.Trim());
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        // Each script has its own try block, so a failing script is skipped and
                        // the remaining scripts still run.
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ex)
                        { }

                    }
                }

                // True means the loop finished, even if every script failed; false comes only from
                // errors outside the per-script try.
                functionReturnValue = true;
                return functionReturnValue;
            }
            catch (Exception ex)
            {
                return false;
            }
        }
        #endregion Methods

    }


}
