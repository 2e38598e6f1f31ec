using System.Data;
using System.Data.SqlClient;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>The processed pay periods whose payslips (PDF files of the user data) an employee downloads.</summary>
    public class Payslip
    {
        readonly string provider;

        public Payslip(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The database of a connection string: the prefix of the payslip and tax files.</summary>
        public string GetDatabaseName(string connectionString) => new SqlConnectionStringBuilder(connectionString).InitialCatalog;

        /// <summary>The employee's processed months (PayPeriod "yyyyMM"), latest first.</summary>
        public DataSet FillPeriod(int empCode) => new DBCommon(provider).Table("SELECT PayPeriod FROM PayProcess WHERE emp_code = @p0 ORDER BY PayPeriod DESC", empCode).DataSet;

        /// <summary>The years of the CTC statements, latest first.</summary>
        public DataSet FillYear() => new DBCommon(provider).Table("SELECT CtcYear FROM CTCYears ORDER BY CtcYear DESC").DataSet;
    }
}
