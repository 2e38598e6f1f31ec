using System;
using System.Web;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineWorkFlow;

namespace HRLeave
{
    /// <summary>Leave, OD and CO+ applications (LeaveApp) of the signed-in company.</summary>
    public class EmpLeaveApp
    {
        readonly string provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);

        public int EmpCode { get; set; }

        /// <summary>The approver's (EmpCode) list of leave applications, or of OD ("O") and CO+ ("O", "CO+") ones, for a report type.</summary>
        public void GetAdminSqlNew(ref SqlDataSource ds, string reportType, int leaveTypeId, string leaveType, string odType, string filter, string extra)
        {
            var module = leaveType == "O" ? (odType == "CO+" ? WorkFlowRules.Modules.COPlus : WorkFlowRules.Modules.OD) : WorkFlowRules.Modules.Leave;
            WorkFlowRules.ApproverList(ds, provider, module, "LeaveApp", "TransNo", reportType, EmpCode.ToString());
        }

        /// <summary>Leave applications naming the employee as substitute; AltStatus 1 in process, 2 approved, 3 rejected, 4 lapsed (0: all).</summary>
        public void TeamMemberLeaveApplication(ref SqlDataSource ds, int altStatus, int empCode, string filter)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT a.*, e.emp_t_code, e.emp_name FROM LeaveApp a INNER JOIN empinfo e ON e.emp_code = a.Emp_code WHERE a.AltEmp_code = @p0 AND (@p1 = 0 OR a.AltStatus = @p1) ORDER BY a.TransNo DESC";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p1", TypeCode.Int32, altStatus.ToString());
        }
    }
}
