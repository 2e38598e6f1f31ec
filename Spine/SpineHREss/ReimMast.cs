using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>Reimbursement heads of an employee: balances of a period (ReimMast), used amounts by month (ReimUsed), claimed vouchers (ReimVoucher).</summary>
    public class ReimMast
    {
        readonly string provider;

        public ReimMast(string provider)
        {
            this.provider = provider;
        }

        public int EmpCode { get; set; }
        /// <summary>The period's first and last month, yyyymm.</summary>
        public int FromYear { get; set; }
        public int ToYear { get; set; }
        public DateTime TransFromDate { get; set; }
        public DateTime TransToDate { get; set; }

        /// <summary>The employee's reimbursement periods, first and last month (yyyymm), latest first.</summary>
        public DataSet GetReimPeriod(int empCode) =>
            new DBCommon(provider).Table("SELECT DISTINCT FromYear, ToYear FROM ReimMast WHERE emp_code = @p0 ORDER BY FromYear DESC", empCode).DataSet;

        /// <summary>The heads of the period with their balances.</summary>
        public void GetReimDetails(ref SqlDataSource ds) =>
            Bind(ds, "SELECT PaymentHead, Col_Code, OpBal, Yr_amt, Used_amount, Bal_amount, Available_bal, Exempted_Amt, Increment_colcode, AvailableAmt FROM ReimMast "
                + "WHERE emp_code = @p0 AND FromYear = @p1 AND ToYear = @p2 ORDER BY PaymentHead", EmpCode, FromYear, ToYear);

        /// <summary>The head's amounts used by month of the period; with the monthly increment where the head has an increment column.</summary>
        public void ReimUsed(string payHead, string incrementColCode, ref SqlDataSource ds) =>
            Bind(ds, "SELECT paidmonth, usedamt" + (incrementColCode == "" ? "" : ", mnthlyinc") + " FROM ReimUsed WHERE emp_code = @p0 AND PaymentHead = @p1 "
                + "AND yyyymm BETWEEN @p2 AND @p3 ORDER BY yyyymm", EmpCode, payHead, FromYear, ToYear);

        /// <summary>The vouchers claimed against the head between TransFromDate and TransToDate.</summary>
        public void ReimVouchEntry(string payHead, ref SqlDataSource ds) =>
            Bind(ds, "SELECT voucher_date, claimed_amt, remark FROM ReimVoucher WHERE emp_code = @p0 AND PaymentHead = @p1 AND voucher_date BETWEEN @p2 AND @p3 ORDER BY voucher_date",
                EmpCode, payHead, TransFromDate, TransToDate);

        void Bind(SqlDataSource ds, string sql, params object[] values)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = sql;
            ds.SelectParameters.Clear();
            for (int i = 0; i < values.Length; i++)
                ds.SelectParameters.Add("p" + i, values[i] is DateTime d ? TypeCode.DateTime : values[i] is int ? TypeCode.Int32 : TypeCode.String, values[i] is DateTime dt ? dt.ToString("yyyy-MM-dd") : Convert.ToString(values[i]));
        }
    }
}
