using System;
using System.Data;
using System.Linq;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>The employee's requests to edit the profile, approved by HR (EmpInfoEditReq).</summary>
    public class EmpInfoEdit
    {
        readonly string provider;

        public EmpInfoEdit(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The family member (EmpFamily.mem_id) whose passport or licence is edited; 0 for the employee's own.</summary>
        public int FamMemId { get; set; }

        /// <summary>Set when the request comes from the onboarding flow (coc).</summary>
        public bool IsCOC { get; set; }

        DBCommon Db => new DBCommon(provider);

        /// <summary>The employee's previous employers, latest first.</summary>
        public void getPrev_Exp(ref SqlDataSource ds, string empCode)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT co_name, co_add1, co_add2, co_add3, join_dt, left_dt, desig FROM EmpPrevExp WHERE emp_code = ? ORDER BY join_dt DESC";
            ds.SelectParameters.Add("e", DbType.Int32, empCode);
            Db.GetSqlDataSource(ref ds);
        }

        // The row a module's fields are read from: the employee's own (empinfo; tax flags with the year's regime) or the family member's.
        string Source(int module)
        {
            if (module == 17) return "EmpFlagSett f INNER JOIN EmpUserLogin l ON l.emp_code = f.emp_code WHERE f.emp_code = ?";
            if (module != 18 && module != 19) return "empinfo WHERE emp_code = ?";
            if (FamMemId > 0) return (module == 18 ? "PassportDetail_Family" : "DrivingLicDetail_Family") + " WHERE emp_code = ? AND Mem_id = ?";
            return "(SELECT e.*, 0 AS ForMem, 0 AS Mem_id FROM empinfo e) t WHERE emp_code = ?";
        }

        /// <summary>Readies the data source with the employee's current values of the module's fields (ControlMast), one column each in form order.</summary>
        public void GetFieldList(int empCode, int module, SqlDataSource ds)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT " + string.Join(", ", GetFieldList(module, false).Tables[0].Rows.Cast<DataRow>().Select(r => r["ControlName"])) + " FROM " + Source(module);
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("e", DbType.Int32, empCode.ToString());
            if (FamMemId > 0 && (module == 18 || module == 19)) ds.SelectParameters.Add("m", DbType.Int32, FamMemId.ToString());
            Db.GetSqlDataSource(ref ds);
        }

        /// <summary>The module's fields in form order: ControlName, DisplayName and an empty fldValue for the page to fill with the changes.</summary>
        public DataSet GetFieldList(int module, bool _) =>
            Db.Table("SELECT ControlName, '' AS fldValue, DisplayName FROM ControlMast WHERE Moduleid = @p0 ORDER BY SeqNo", module).DataSet;

        /// <summary>Records a pending request (ApproveFlag P) with the fields given a value; false when none is.</summary>
        public bool EmployeeRequest(int empCode, int module, DataSet fields)
        {
            var changed = fields.Tables[0].Rows.Cast<DataRow>().Where(r => Convert.ToString(r["fldValue"]) != "").ToList();
            if (changed.Count == 0) return false;
            object reqId = Db.Scalar("INSERT INTO EmpInfoEditReq (emp_code, ModuleId, ReqDate, ApproveFlag) VALUES (@p0, @p1, GETDATE(), 'P'); SELECT SCOPE_IDENTITY()", empCode, module);
            foreach (var r in changed)
                Db.Exec("INSERT INTO EmpInfoEditReqDtl (ReqId, ControlName, fldValue) VALUES (@p0, @p1, @p2)", reqId, r["ControlName"], Convert.ToString(r["fldValue"]));
            return true;
        }

        /// <summary>A request's values as one row, a column per requested field.</summary>
        public DataSet GetEmpRequestDetails(int reqId, int module)
        {
            var ds = new DataSet();
            var t = ds.Tables.Add();
            var fields = Db.Table("SELECT d.ControlName, d.fldValue FROM EmpInfoEditReqDtl d INNER JOIN EmpInfoEditReq q ON q.ReqId = d.ReqId WHERE d.ReqId = @p0 AND q.ModuleId = @p1", reqId, module).Rows.Cast<DataRow>().ToList();
            foreach (var r in fields) t.Columns.Add(Convert.ToString(r["ControlName"]));
            t.Rows.Add(fields.Select(r => r["fldValue"]).ToArray());
            return ds;
        }

        public DataTable CheckPassportFam(int empCode, string memId) => Db.Table("SELECT * FROM PassportDetail_Family WHERE emp_code = @p0 AND Mem_id = @p1", empCode, memId);

        public DataTable CheckDrivingLicFam(int empCode, string memId) => Db.Table("SELECT * FROM DrivingLicDetail_Family WHERE emp_code = @p0 AND Mem_id = @p1", empCode, memId);

        /// <summary>Creates the family member's blank row in the table (PassportDetail_Family or DrivingLicDetail_Family).</summary>
        public bool AddPassportFamData(int empCode, int memId, string table) => Db.Exec("INSERT INTO " + table + " (emp_code, Mem_id) VALUES (@p0, @p1)", empCode, memId) > 0;

        /// <summary>The employee's family members (MemName, mem_id).</summary>
        public DataTable getFamilyMemDetlForVisa(int empCode) => Db.Table("SELECT MemName, mem_id FROM EmpFamily WHERE emp_code = @p0 ORDER BY mem_id", empCode);

        /// <summary>The employee's edit requests of a profile module (1 contact, 2 personal, ...), newest first; ApproveFlag P pending, A approved, R rejected.</summary>
        public void EmpinfoEditList(ref SqlDataSource ds, int moduleId, int empCode)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT ReqId, ReqDate, ApproveFlag FROM EmpInfoEditReq WHERE emp_code = ? AND ModuleId = ? ORDER BY ReqId DESC";
            ds.SelectParameters.Add("e", DbType.Int32, empCode.ToString());
            ds.SelectParameters.Add("m", DbType.Int32, moduleId.ToString());
            new SpineDBCommon.Interface.DBCommon(provider).GetSqlDataSource(ref ds);
        }
    }
}
