using System;
using System.Data;
using System.Linq;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>An employee's details (empinfo).</summary>
    public class EmpInfo
    {
        readonly string provider;
        public int EmpCode { get; set; }
        public string EmailAdd { get; set; } = "";
        public string AltEmailId { get; set; } = "";
        public string Mobile { get; set; } = "";
        public string WebUserGroupIds { get; set; } = "";
        public string EmpTCode { get; set; } = "";
        public string EmpName { get; set; } = "";
        public string DesigName { get; set; } = "";
        public string Photo { get; set; } = "";
        public string Dept { get; set; } = "";
        /// <summary>Weekly offs: weekday (1 Sunday .. 7) then week of the month, e.g. "11,12,13,14,15" every Sunday.</summary>
        public string wklyoff { get; set; } = "";
        public string Grade { get; set; } = "";
        public string Branch { get; set; } = "";
        /// <summary>Joining and confirmation dates (MinValue when none).</summary>
        public DateTime DoJoin { get; set; }
        public DateTime ConfirmDate { get; set; }
        /// <summary>The resignation date, the last working day (MaxValue when none: no day ends his service).</summary>
        public DateTime ResignDate { get; set; }
        public string PanNo { get; set; } = "";
        /// <summary>1 when the employee's shift is assigned automatically (he names it on a regularization).</summary>
        public string EmpAssignAutoShift { get; set; } = "";
        public object DivisionId { get; set; } public object UnitId { get; set; } public object CategoryId { get; set; } public object GroupId { get; set; }

        public EmpInfo(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The captions of a profile section's fields (ProfileFieldMast.ModelId: 4 contact, 5 personal, 10 passport, 12 licence), by lower-case field name.</summary>
        public System.Collections.Generic.Dictionary<string, string> GetControlMastDisplayName(int modelId) =>
            new DBCommon(provider).Table("SELECT FieldName, DisplayName FROM ProfileFieldMast WHERE ModelId = @p0", modelId).Rows.Cast<DataRow>()
                .GroupBy(r => Convert.ToString(r["FieldName"]).ToLower()).ToDictionary(g => g.Key, g => Convert.ToString(g.First()["DisplayName"]));

        public DataTable GetBloodGroup() => Items("A+ve", "A+ve", "A-ve", "A-ve", "B+ve", "B+ve", "B-ve", "B-ve", "AB+ve", "AB+ve", "AB-ve", "AB-ve", "O+ve", "O+ve", "O-ve", "O-ve", "ORH+", "ORH+", "NA", "NA");

        /// <summary>The types of disability (challenge) of the web payroll.</summary>
        public DataTable GetTypeofchallenge() => Items("Locomotive Disability", "L", "Visual", "V", "Hearing", "H", "Others", "O");

        // A list of (ItemText, ItemVal) pairs.
        static DataTable Items(params string[] pairs)
        {
            var t = new DataTable();
            t.Columns.Add("ItemText");
            t.Columns.Add("ItemVal");
            for (int i = 0; i < pairs.Length; i += 2) t.Rows.Add(pairs[i], pairs[i + 1]);
            return t;
        }

        /// <summary>The emp_code of a user name (0 when there is none).</summary>
        public int GetEmpCode(string userName, string filter)
        {
            return Convert.ToInt32(new DBCommon(provider).Scalar("SELECT emp_code FROM empinfo WHERE emp_t_code = @p0", userName ?? "") ?? 0);
        }

        public void CallFill_EmpInfo(int empCode)
        {
            var r = new DBCommon(provider).Table("SELECT * FROM empinfo WHERE emp_code = @p0", empCode).Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return;
            EmpCode = Convert.ToInt32(r["emp_code"]);
            EmailAdd = Convert.ToString(r["EmailAdd"]);
            AltEmailId = Convert.ToString(r["AltEmailId"]);
            Mobile = Convert.ToString(r["Mobile"]);
            WebUserGroupIds = Convert.ToString(r["WebUserGroupIds"]);
            EmpTCode = Convert.ToString(r["emp_t_code"]);
            EmpName = Convert.ToString(r["emp_name"]);
            DesigName = Convert.ToString(r["designame"]);
            Photo = Convert.ToString(r["photo"]);
            Dept = Convert.ToString(r["dept"]);
            wklyoff = Convert.ToString(r["wklyoff"]);
            Grade = Convert.ToString(r["gr_code"]);
            ConfirmDate = r["confirmdate"] is DBNull ? DateTime.MinValue : Convert.ToDateTime(r["confirmdate"]);
            Branch = Convert.ToString(r["br_code"]);
            DoJoin = r["dojoin"] is DateTime j ? j : DateTime.MinValue;
            ResignDate = r["resigndate"] is DateTime l ? l : DateTime.MaxValue;
            PanNo = Convert.ToString(r["pan_no"]);
            EmpAssignAutoShift = Convert.ToString(r["EmpAssignAutoShift"]);
            DivisionId = r["divisionid"]; UnitId = r["Unitid"]; CategoryId = r["Categoryid"]; GroupId = r["Groupid"];
        }

        /// <summary>A section of the profile (ProfileFieldMast.ModelName) as a table of "caption : value" rows of the employee's filled fields; "" when none is filled.</summary>
        public object Call_FillPageMob(int empCode, string section)
        {
            var db = new DBCommon(provider);
            var emp = db.Table("SELECT * FROM empinfo WHERE emp_code = @p0", empCode).Rows.Cast<DataRow>().FirstOrDefault();
            var html = new System.Text.StringBuilder();
            foreach (DataRow f in db.Table("SELECT FieldName, DisplayName FROM ProfileFieldMast WHERE ModelName = @p0 ORDER BY SrNo", section).Rows)
            {
                object v = emp?[Convert.ToString(f["FieldName"])];
                string text = v is DateTime d ? d.ToString("dd-MMM-yyyy") : Convert.ToString(v);
                if (text != "")
                    html.Append("<tr><td>").Append(System.Web.HttpUtility.HtmlEncode(Convert.ToString(f["DisplayName"]))).Append("</td><td> : </td><td>").Append(System.Web.HttpUtility.HtmlEncode(text)).Append("</td></tr>");
            }
            return html.Length == 0 ? "" : "<table class='table table-condensed'>" + html + "</table>";
        }
    }
}
