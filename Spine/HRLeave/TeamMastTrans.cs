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

        /// <summary>The members of a team with their planner details (supervisor, public flags; TotalPlannedDays for the caller).</summary>
        public DataView GetTeamTransData(int teamId)
        {
            return new DBCommon(provider).Table("SELECT e.emp_code, e.emp_name, e.emp_t_code, e.photo AS Photo, e.do_birth, m.Team_IsSupervisor, m.IsPublic, 0 AS TotalPlannedDays "
                + "FROM TeamMastTrans m INNER JOIN empinfo e ON e.emp_code = m.emp_code WHERE m.TeamId = @p0", teamId).DefaultView;
        }

        /// <summary>The other members of the employee's teams (emp_code, emp_name).</summary>
        public DataTable getMyTeamMembersList(int empCode)
        {
            return new DBCommon(provider).Table("SELECT DISTINCT e.emp_code, e.emp_name FROM TeamMastTrans m INNER JOIN TeamMastTrans o ON o.TeamId = m.TeamId AND o.emp_code <> m.emp_code "
                + "INNER JOIN empinfo e ON e.emp_code = o.emp_code WHERE m.emp_code = @p0 ORDER BY e.emp_name", empCode);
        }
    }
}
