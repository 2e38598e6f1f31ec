/*
 * Loads one employee's attendance group and its OT and CO+ permission flags. Set Emp_Code first,
 * then call FillEmpAttenGroup, which finds the group through the employee's EmpAttenGroup row and
 * fills AttenGroupId, OTAllow and COPlusAllow.
 */
using System;
using SpineDBCommon.Interface;

namespace SpineAttendance
{
    /// <summary>The employee's attendance group (EmpAttenGroup, AttenGroupMaster): the day types on which OT and CO+ may be claimed.</summary>
    public class AttenGroupMaster
    {
        readonly string provider;

        public AttenGroupMaster(string provider)
        {
            this.provider = provider;
        }

        public int Emp_Code { get; set; }
        public int AttenGroupId { get; set; }
        public string OTAllow { get; set; } = "";
        public string COPlusAllow { get; set; } = "";

        public void FillEmpAttenGroup()
        {
            var t = new DBCommon(provider).Table("SELECT g.AttenGroupId, g.OTAllow, g.COPlusAllow FROM EmpAttenGroup e INNER JOIN AttenGroupMaster g ON g.AttenGroupId = e.AttenGroupId WHERE e.emp_code = @p0", Emp_Code);
            // With no matching row the properties keep their earlier values: on a fresh object
            // AttenGroupId stays 0 and both flags stay empty strings.
            if (t.Rows.Count == 0) return;
            AttenGroupId = Convert.ToInt32(t.Rows[0]["AttenGroupId"]);
            OTAllow = Convert.ToString(t.Rows[0]["OTAllow"]);
            COPlusAllow = Convert.ToString(t.Rows[0]["COPlusAllow"]);
        }
    }
}
