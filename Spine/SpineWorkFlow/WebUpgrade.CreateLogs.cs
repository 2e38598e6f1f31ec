/*
 * Records an application upgrade for the session user by building a settings-log table, adding an
 * upgrade row to it, then saving each row that has a newValue as a user web log.
 */
using System;
using System.Data;
using SpineCommon;
using SpineHREss;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace SpineWorkFlow
{
    public partial class WebUpgrade
    {
        private void CreateLogs(string AppUpgradedMsg, int Emp_Code, string UserHostAddress)
        {
            // Any exception while building or saving the log is swallowed, so a logging failure
            // never reaches the caller.
            try
            {
                var dtLog = GlobalFunctions.CreateSettingsLogTable("Admin", "Admin --> Application Upgradation ");
                // Convert.ToString turns a missing EmpName or EmpTCode session value into an empty
                // string instead of throwing.
                GlobalFunctions.InsertUpdateDt(dtLog, "Application upgraded by " + Convert.ToString(Session["EmpName"]) + " - " + Convert.ToString(Session["EmpTCode"]) + AppUpgradedMsg, "Upgrade Web Version", "Upgraded", "C", "2");

                if (dtLog == null) return;
                // Only rows whose newValue column is not null are saved.
                var dtArray = dtLog.Select("newValue IS NOT NULL");

                if (dtArray == null) return;
                // One log object serves every row, and each field is set again before each save.
                var objWebLog = new WebConnection.UserWebLog();

                for (var i = 0; i < dtArray.Length; i++)
                {
                    objWebLog.LogDesc = Convert.ToString(dtArray[i]["LogDesc"]);
                    objWebLog.TopMenuName = Convert.ToString(dtArray[i]["TopMenuName"]);
                    objWebLog.ModuleName  = Convert.ToString(dtArray[i]["ModuleName"]);
                    objWebLog.Emp_code    = Emp_Code;
                    objWebLog.UserType    = 2;
                    objWebLog.LogDate     = GlobalFunctions.getDateTimeNow();
                    // Val reads the leading number of the text, so "3" gives 3 and non-numeric
                    // text gives 0.
                    objWebLog.ActionId    = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtArray[i]["ActionId"])));
                    objWebLog.UserIP      = UserHostAddress;
                    objWebLog.saveUserWebLog(false);
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
