using System;
using System.Data;
using SpineDBCommon.Interface;

namespace HRLeave
{
    /// <summary>Daily attendance: the holidays of a period.</summary>
    public class DailyAtten
    {
        readonly string provider;

        public DailyAtten(string provider)
        {
            this.provider = provider;
        }

        /// <summary>Holidays (Dt, Remarks) from fromDate to toDate: of the employee's branch and the company-wide ones (every holiday for employee 0).</summary>
        public DataSet Fill_Holidays(string filter, DateTime fromDate, DateTime toDate, int empCode) => new DBCommon(provider).Table(
            "SELECT h.Dt, h.Remarks FROM Holidays h WHERE h.Dt >= @p0 AND h.Dt <= @p1 AND (@p2 = 0 OR h.br_code IS NULL OR h.br_code = (SELECT br_code FROM empinfo WHERE emp_code = @p2))" + filter + " ORDER BY h.Dt",
            fromDate.Date, toDate.Date, empCode).DataSet;
    }
}
