using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineCommon;

namespace SpineHREss
{
    /// <summary>An employee's personal lists, bound to the pages' SqlDataSources.</summary>
    public class EmpPersonalDetail
    {
        readonly string provider;

        /// <summary>The last error of a fill (null when none).</summary>
        public Exception ex;

        public EmpPersonalDetail(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The holidays of the employee's branch and of all branches (br_code NULL), by date.</summary>
        public void CallFill_EmpHolidays(ref SqlDataSource ds, int empCode)
        {
            try
            {
                ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
                ds.ProviderName = "System.Data.SqlClient";
                ds.SelectCommand = "SELECT h.Dt, h.Remarks FROM Holidays h INNER JOIN empinfo e ON e.emp_code = @EmpCode WHERE h.br_code IS NULL OR h.br_code = e.br_code ORDER BY h.Dt";
                ds.SelectParameters.Clear();
                ds.SelectParameters.Add("EmpCode", DbType.Int32, empCode.ToString());
            }
            catch (Exception e)
            {
                ex = e;
            }
        }
    }
}
