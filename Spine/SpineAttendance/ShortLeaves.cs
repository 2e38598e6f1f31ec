using System.Web.UI.WebControls;
using SpineWorkFlow;

namespace SpineAttendance
{
    /// <summary>Short time off requests (ShortLeaveReq).</summary>
    public class ShortLeaves
    {
        readonly string provider;

        public ShortLeaves(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The approver's list of requests for a report type.</summary>
        public void GetAdminSqlNew(ref SqlDataSource ds, string reportType, string empCode)
        {
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.ShortTimeOff, "ShortLeaveReq", "TransNo", reportType, empCode);
        }
    }
}
