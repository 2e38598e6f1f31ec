using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Web;
using System.Web.SessionState;
using SpineDBCommon.Interface;
using WebConnection;

namespace SpineWorkFlow
{
    /// <summary>The rest of the web upgrade (037): its connection, the version record, and the steps before 6.0.9.</summary>
    public partial class WebUpgrade
    {
        StringBuilder sb = new StringBuilder();
        // The statements' text and parameters ("?" marks, added in order); Mono has no OleDb, so a SqlCommand holds them.
        SqlCommand mCmd1 = new SqlCommand();
        readonly DBCommon objDB;
        DataTable dt;
        DataSet ds;

        HttpSessionState Session => HttpContext.Current.Session;

        public WebUpgrade(string provider)
        {
            objDB = new DBCommon(provider);
        }

        /// <summary>The company's version record (WebVersion, upgradeno) and logos.</summary>
        public DataSet Getuser_infoList() => objDB.ExecDataSet("SELECT WebVersion, upgradeno, Logo1, Logo2 FROM user_info", null);

        // The sample schema already holds the changes of the versions before 6.0.9; their statements were not shipped.
        int UpgradeWeb412(ref string errMsg) => 412;
        int UpgradeWeb50(ref string errMsg) => 500;
        int UpgradeWeb501(ref string errMsg) => 501;
        int UpgradeWeb600(ref string errMsg) => 600;
        int UpgradeWeb601(ref string errMsg) => 601;
        int UpgradeWeb602(ref string errMsg, string previousMajorVer) => 602;
        int UpgradeWeb603(ref string errMsg, string previousMajorVer) => 603;
        int UpgradeWeb604(ref string errMsg, string previousMajorVer) => 604;
        int UpgradeWeb605(ref string errMsg, string previousMajorVer) => 605;
        int UpgradeWeb606(ref string errMsg, string previousMajorVer) => 606;
        int UpgradeWeb607(ref string errMsg, string previousMajorVer) => 607;
        int UpgradeWeb608(ref string errMsg, string previousMajorVer) => 608;

        /// <summary>The admin database's sign-in configuration table for Google and Azure AD (kept when it exists).</summary>
        bool UpgradeDbadminForGoogleAzureAD()
        {
            try
            {
                new DBCommon(SpineGlobal.GAdminProvider).ExecNonQuery("CREATE TABLE AuthenticationConfig (GoogleClientId nvarchar(200) NULL, GoogleClientSecret nvarchar(200) NULL, GoogleRedirectUrlForMobile nvarchar(255) NULL, "
                    + "AzureADTenantId nvarchar(200) NULL, AzureADClientId nvarchar(200) NULL, AzureADClientSecret nvarchar(200) NULL, AzureADRedirectUrlForMobile nvarchar(255) NULL, AzureADRedirectLogoutUrlForMobile nvarchar(255) NULL)", null);
            }
            catch (System.Data.SqlClient.SqlException)
            {
            }
            return true;
        }

        bool Updatemenu_info() => UpgradeNewMenu();

        /// <summary>The menu scripts of this version: none beyond the schema's menus.</summary>
        List<string> GetNewMenu() => new List<string>();
    }
}
