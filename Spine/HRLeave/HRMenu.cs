using System;
using System.Linq;

namespace HRLeave
{
    /// <summary>The employee's menus of the mobile site.</summary>
    public class HRMenu
    {
        readonly string provider;

        /// <summary>The licence key of the signed-in session (Session ModuleKey).</summary>
        public string UserKey { get; set; } = "";

        public HRMenu(string provider)
        {
            this.provider = provider;
        }

        // The menu_info rows of the user's web user groups, read by MobileMenuList_New.
        System.Data.DataRow[] granted = new System.Data.DataRow[0];

        /// <summary>Whether the user's groups have the menu of a page (menu_info.PageUrl).</summary>
        bool Granted(string pageUrl) => granted.Any(r => string.Equals(Convert.ToString(r["PageUrl"]), pageUrl, StringComparison.OrdinalIgnoreCase));

        /// <summary>The links of one menu_info Section, under the site's base address.</summary>
        string Links(string section, string baseUrl)
        {
            var html = new System.Text.StringBuilder();
            foreach (var r in granted.Where(r => Convert.ToString(r["Section"]) == section))
                html.Append("<div class='link'><i class='iconMenuRoyalBlue'></i><a href='").Append(baseUrl).Append('/').Append(Convert.ToString(r["PageUrl"]).TrimStart('~', '/'))
                    .Append("'>").Append(System.Web.HttpUtility.HtmlEncode(Convert.ToString(r["MenuName"]))).Append("</a></div>");
            return html.ToString();
        }

        /// <summary>The menus of the user's web user groups (userType, e.g. "1,2,3"; menu_info by Section): returns the home menu (its modules, then My Attendance) and fills the approval (1st), self-service (2nd) and quick-info (4th) menus.</summary>
        public string MobileMenuList_New(int empCode, string userType, string baseUrl, ref string approvalMenu, ref string selfServiceMenu, ref string otherMenu, ref string quickInfoMenu, int payrollUser, string option, string markInOut, string version)
        {
            string[] groups = (userType ?? "").Split(',');
            granted = new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT MenuId, MenuName, PageUrl, WebUserGroupIds, Section FROM menu_info ORDER BY MenuId").Rows.Cast<System.Data.DataRow>()
                .Where(r => Convert.ToString(r["WebUserGroupIds"]).Split(',').Intersect(groups).Any()).ToArray();
            approvalMenu = Links("Approval", baseUrl);
            selfServiceMenu = Links("SelfService", baseUrl);
            quickInfoMenu = Links("QuickInfo", baseUrl);
            return Links("Home", baseUrl) + Links("MyAttendance", baseUrl);
        }

        /// <summary>The standard settings menu (the master's Settings link).</summary>
        public bool IsSettings => Granted("~/StdSettings.aspx");

        /// <summary>Editing rights of the profile: the edit pages' menus (EmpPersonalDetailsEdit by module: 2 personal, 18 immigration, 19 driving licence).</summary>
        public bool IsContactEdit => Granted("~/SelfService/ContactInfoEdit.aspx");
        public bool IsPersonalEdit => Granted(EditUrl("2"));
        public bool IsImmigrationEdit => Granted(EditUrl("18"));
        public bool IsDrivingLicenseEdit => Granted(EditUrl("19"));
        static string EditUrl(string module) => "~/SelfService/EmpPersonalDetailsEdit.aspx?mod=" + SpineCommon.General.EncodeData(module);

        /// <summary>The home page's sections: a menu of the Self Service, Quick Info or My Attendance section, the planner, the training list.</summary>
        public bool IsSelfService => granted.Any(r => Convert.ToString(r["Section"]) == "SelfService");
        public bool IsQuickInfo => granted.Any(r => Convert.ToString(r["Section"]) == "QuickInfo");
        public bool IsMyAttendance => granted.Any(r => Convert.ToString(r["Section"]) == "MyAttendance");
        public bool IsViewPlanner => Granted("~/ViewPlannerReport.aspx");
        public bool IsMyTrainingList => Granted("~/Training/TrainingList.aspx");
    }
}
