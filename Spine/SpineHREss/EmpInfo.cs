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

        public EmpInfo(string provider)
        {
            this.provider = provider;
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
        }
    }
}
