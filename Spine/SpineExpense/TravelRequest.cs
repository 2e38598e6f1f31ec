using System;
using System.Web;
using System.Web.UI.WebControls;
using SpineWorkFlow;

namespace SpineExpense
{
    /// <summary>Travel requests (TravelReq) of the signed-in company.</summary>
    public class TravelRequest
    {
        readonly string provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);

        /// <summary>The approver's list of requests for a report type ("H": all).</summary>
        public void GetAdminSqlNew(SqlDataSource ds, string reportType, string empCode)
        {
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.TravelRequest, "TravelReq", "TravelReqId", reportType, empCode);
        }
    }
}
