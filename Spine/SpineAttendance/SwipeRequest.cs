using System.Web.UI.WebControls;
using SpineWorkFlow;

namespace SpineAttendance
{
    /// <summary>Swipe (missed punch) requests (SwipeReq) and shift change requests (ShiftChangeReq).</summary>
    public class SwipeRequest
    {
        readonly string provider;

        public SwipeRequest(string provider)
        {
            this.provider = provider;
        }

        /// <summary>Shift change requests instead of swipe requests.</summary>
        public bool RequestForShift { get; set; }

        /// <summary>The approver's list of requests for a report type.</summary>
        public void GetAdminSqlNew(SqlDataSource ds, string reportType, string empCode)
        {
            if (RequestForShift) WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.mdlShiftChange, "ShiftChangeReq", "TransNo", reportType, empCode);
            else WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.Swipe, "SwipeReq", "TransNo", reportType, empCode);
        }
    }
}
