using System.Data;
using SpineDBCommon.Interface;

namespace HRLeave
{
    /// <summary>Teams (TeamMast) and their members (TeamMastTrans).</summary>
    public class TeamMastTrans
    {
        readonly string provider;

        public TeamMastTrans(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The other members of the employee's teams (emp_code, emp_name).</summary>
        public DataTable getMyTeamMembersList(int empCode)
        {
            return new DBCommon(provider).Table("SELECT DISTINCT e.emp_code, e.emp_name FROM TeamMastTrans m INNER JOIN TeamMastTrans o ON o.TeamId = m.TeamId AND o.emp_code <> m.emp_code "
                + "INNER JOIN empinfo e ON e.emp_code = o.emp_code WHERE m.emp_code = @p0 ORDER BY e.emp_name", empCode);
        }
    }
}
