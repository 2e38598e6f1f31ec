/*
 * Reads the team planner's data through DBCommon queries. First it finds the teams an employee
 * belongs to. Then, for one team and a date range, it returns the planned entries and a separate
 * union of actual events. Both range queries take teamId, fromDate, toDate and empCode as @p0 to
 * @p3 and share the Members subquery.
 */
using System;
using System.Data;
using SpineDBCommon.Interface;

namespace HRLeave
{
    /// <summary>The team planner: an employee's teams, the members' planned (LeavePlanner) and actual (approved LeaveApp, punches) days.</summary>
    public class LeavePlanner
    {
        readonly string provider;
        public Exception ex;

        public LeavePlanner(string provider)
        {
            this.provider = provider;
        }

        const string Members = "SELECT emp_code FROM TeamMastTrans WHERE TeamId = @p0 AND (IsPublic = 1 OR emp_code = @p3)";

        public DataTable GetTeamNamesForEmp(int empCode)
        {
            try
            {
                return new DBCommon(provider).Table("SELECT t.TeamId, t.TeamName FROM TeamMast t INNER JOIN TeamMastTrans m ON m.TeamId = t.TeamId WHERE m.emp_code = @p0 ORDER BY t.TeamName", empCode);
            }
            catch (Exception e)
            {
                // An empty table alone doesn't tell a failure from having no teams. The exception
                // kept here shows which it was.
                ex = e;
                return new DataTable();
            }
        }

        public DataView GetLeavePlannerDataForTeamEmp(int teamId, DateTime fromDate, DateTime toDate, int empCode)
        {
            // Selects entries that overlap the range: FromDate <= toDate and ToDate >= fromDate.
            // For a range of the 10th to the 15th, an entry from the 14th to the 20th is included,
            // but one from the 16th to the 20th is not. The .Date calls drop time parts so they
            // don't shift the bounds.
            return new DBCommon(provider).Table("SELECT emp_code AS Emp_code, FromDate AS fromDate, ToDate AS toDate, PlannerType, Remark FROM LeavePlanner "
                + "WHERE FromDate <= @p2 AND ToDate >= @p1 AND emp_code IN (" + Members + ")", teamId, fromDate.Date, toDate.Date, empCode).DefaultView;
        }

        /// <summary>Approved leave (LeaveType ---) and OD (O), days with punches (Module CardPunch, their count), trainings (Training: willing, attended 1),
        /// approved travel (TravelDesk), paid holidays of the member's branch and weekly offs (Holiday, AppType PH / WO) and absent days (Absent) of the muster.</summary>
        public DataView GetActualLeavesDataForTeamEmp(int teamId, DateTime fromDate, DateTime toDate, int empCode)
        {
            // Every UNION ALL branch must give the same twelve columns in order, and the first
            // branch's aliases name them. Leave rows are approved originals only (RefTransNo
            // NULL). Punches give one row per employee per day, with their count. Holidays with a
            // null br_code match every branch. Muster WO rows become Holiday rows, and A rows
            // become Absent rows.
            return new DBCommon(provider).Table("SELECT Emp_code, From_Date AS fromDate, To_Date AS toDate, TransNo AS Transno, RefTransNo, LeaveType, "
                + "CASE WHEN LeaveType = 'O' THEN '' ELSE AppType END AS AppType, 'Leave' AS Module, Remarks AS Remark, 0 AS CardPunch, 0 AS TT_WILLING, 0 AS TT_ATTENDED "
                + "FROM LeaveApp WHERE AppStatus = 'A' AND RefTransNo IS NULL AND From_Date <= @p2 AND To_Date >= @p1 AND Emp_code IN (" + Members + ") "
                + "UNION ALL SELECT emp_code, Dt, Dt, 0, NULL, '', '', 'CardPunch', 'Card punch', COUNT(*), 0, 0 FROM SwipeData "
                + "WHERE Dt >= @p1 AND Dt <= @p2 AND emp_code IN (" + Members + ") GROUP BY emp_code, Dt "
                + "UNION ALL SELECT t.Emp_code, m.FromDate, m.ToDate, 0, NULL, '', '', 'Training', m.TR_NAME, 0, CASE WHEN t.TT_WILLING = 'Y' THEN 1 ELSE 0 END, "
                + "CASE WHEN t.TT_ATTENDED = 'Y' THEN 1 ELSE 0 END FROM TrainingTrans t INNER JOIN TrainingMast m ON m.TR_ID = t.TR_ID "
                + "WHERE m.FromDate <= @p2 AND m.ToDate >= @p1 AND t.Emp_code IN (" + Members + ") "
                + "UNION ALL SELECT Emp_code, FromDate, ToDate, TravelReqId, NULL, '', '', 'TravelDesk', TravelLocation, 0, 0, 0 FROM TravelReq "
                + "WHERE AppStatus = 'A' AND FromDate <= @p2 AND ToDate >= @p1 AND Emp_code IN (" + Members + ") "
                + "UNION ALL SELECT e.emp_code, h.Dt, h.Dt, 0, NULL, '', 'PH', 'Holiday', h.Remarks, 0, 0, 0 FROM Holidays h INNER JOIN empinfo e ON h.br_code IS NULL OR h.br_code = e.br_code "
                + "WHERE h.Dt >= @p1 AND h.Dt <= @p2 AND e.emp_code IN (" + Members + ") "
                + "UNION ALL SELECT emp_code, dt, dt, 0, NULL, '', CASE WHEN AttenType = 'WO' THEN 'WO' ELSE '' END, CASE WHEN AttenType = 'WO' THEN 'Holiday' ELSE 'Absent' END, "
                + "CASE WHEN AttenType = 'WO' THEN 'Weekly off' ELSE 'Absent' END, 0, 0, 0 FROM Muster WHERE AttenType IN ('A', 'WO') AND dt >= @p1 AND dt <= @p2 AND emp_code IN (" + Members + ")",
                teamId, fromDate.Date, toDate.Date, empCode).DefaultView;
        }
    }
}
