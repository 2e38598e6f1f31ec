using System.Web.UI.WebControls;
using SpineWorkFlow;

namespace SpineAttendance
{
    /// <summary>Overtime requests (OTReq).</summary>
    public class OT
    {
        readonly string provider;

        public OT(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The approver's list of requests for a report type.</summary>
        public void GetAdminSqlNew(SqlDataSource ds, string reportType, string empCode, bool forMobile)
        {
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.OTApproval, "OTReq", "ReqId", reportType, empCode);
        }
    }
}
