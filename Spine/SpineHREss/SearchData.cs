using System;
using System.Web.UI.WebControls;
using SpineCommon;

namespace SpineHREss
{
    /// <summary>Look-up lists bound to data sources.</summary>
    public class SearchData
    {
        /// <summary>The leave periods (year1, year2 as yyyyMM) of the employee's leave calendar (his grade's Leave_Info.CalNo); rows gets their count.</summary>
        public static void LeaveStatusPeriod(ref int rows, ref SqlDataSource ds, int empCode, string provider)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT p.year1, p.year2 FROM LeavePeriod p INNER JOIN Leave_Info i ON i.CalNo = p.CalNo INNER JOIN empinfo e ON e.gr_code = i.gr_code WHERE e.emp_code = @p0 ORDER BY p.year1";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            rows = ((System.Data.DataView)ds.Select(System.Web.UI.DataSourceSelectArguments.Empty)).Count;
        }
    }
}
