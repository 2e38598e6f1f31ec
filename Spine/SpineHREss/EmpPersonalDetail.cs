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

        /// <summary>The employee's empinfo row (null when none).</summary>
        public DataRow PersonalDetail { get; private set; }

        public void CallFill_PersonalDetail(int empCode)
        {
            var t = new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT * FROM empinfo WHERE emp_code = @p0", empCode);
            PersonalDetail = t.Rows.Count == 0 ? null : t.Rows[0];
        }

        /// <summary>The employee's bank accounts; the page adds the employee parameter.</summary>
        public void CallFill_BankDetail(ref SqlDataSource ds) => Bind(ref ds, "SELECT Bank_Name, Account_Type, Account_No, Branch_Name, IFSCCode FROM EmpBankDetails WHERE emp_code = ? ORDER BY SrNo");

        /// <summary>The employee's social organisations; the page adds the employee parameter.</summary>
        public void CallFill_Social(ref SqlDataSource ds) => Bind(ref ds, "SELECT Organizations, Post, Duration FROM EmpSocialDetails WHERE emp_code = ? ORDER BY SrNo");

        /// <summary>The company assets issued to the employee.</summary>
        public void CallFill_Assets(ref SqlDataSource ds, int empCode) => Bind(ref ds, "SELECT AssetCode, AssetCost, ArticleName, AssetSrNo, AssetDesc, IssueDt, Remarks, RecdDT FROM EmpAssets WHERE emp_code = ? ORDER BY IssueDt", empCode);

        /// <summary>The visas of the employee and family members.</summary>
        public void CallFill_VisaDetailsWithEmpCode(ref SqlDataSource ds, int empCode) => Bind(ref ds, "SELECT Citizenship, IssueDt, ExpDt, Remark, ForMem FROM EmpVisaDetails WHERE emp_code = ? ORDER BY IssueDt", empCode);

        /// <summary>The employee's languages (Fluency R/W/S, Competency E/V/G/B/P); the page adds the employee parameter.</summary>
        public void CallFill_LangDetails(ref SqlDataSource ds) => Bind(ref ds, "SELECT Languages, Fluency, Competency FROM EmpLanguages WHERE emp_code = ?");

        /// <summary>The employee's skills with years of experience; the page adds the employee parameter.</summary>
        public void CallFill_SkillDetails(ref SqlDataSource ds) => Bind(ref ds, "SELECT Skill, Experience, Competency FROM EmpSkills WHERE emp_code = ?");

        /// <summary>The employee's family members (Aadarno encoded); the page adds the employee parameter.</summary>
        public void CallFill_Family(ref SqlDataSource ds) => Bind(ref ds, "SELECT MemName AS Name, Relation, Aadarno FROM EmpFamily WHERE emp_code = ? ORDER BY mem_id");

        /// <summary>The employee's PF nominees; the page adds the employee parameter.</summary>
        public void CallFill_PFNominee(ref SqlDataSource ds) => Bind(ref ds, "SELECT NomName, Relation, PFPerc, NomType, NomSubType FROM PFNominee WHERE emp_code = ?");

        /// <summary>The employee's document checklist (MileStoneMast) with what he uploaded (EmpMileStone); the page reads the columns by position.</summary>
        public void CallFill_EmpMileStone(ref SqlDataSource ds, int empCode)
        {
            ds.SelectParameters.Clear();
            Bind(ref ds, "SELECT m.MM_NAME, ISNULL(d.ME_DOCNAME, '') AS ME_DOCNAME, ISNULL(d.ME_COMPLETED, 'N') AS ME_COMPLETED, m.MM_DOCFLAG, m.MM_ID, ISNULL(d.ApproverRemark, '') AS ApproverRemark, m.ForOnboardMand "
                + "FROM MileStoneMast m LEFT JOIN EmpMileStone d ON d.MM_ID = m.MM_ID AND d.emp_code = ? ORDER BY m.MM_ID", empCode);
        }

        /// <summary>The letters HR generated for the employee (LetterSourceType 2: DocxBuilder).</summary>
        public void CallFill_EmployLetter(ref SqlDataSource ds, int empCode)
        {
            ds.SelectParameters.Clear();
            Bind(ref ds, "SELECT FileName, emp_code, Category, GeneratedDT, Remark, LetterSourceType FROM EmpLetters WHERE emp_code = ? ORDER BY GeneratedDT DESC", empCode);
        }

        /// <summary>Records the employee's document of a checklist item ("" removes it); not yet authorised.</summary>
        public bool UpdateEmpOtherDetails(string fileName, int mmId, int empCode)
        {
            var db = new SpineDBCommon.Interface.DBCommon(provider);
            if (db.Exec("UPDATE EmpMileStone SET ME_DOCNAME = @p0, ME_COMPLETED = 'N' WHERE MM_ID = @p1 AND emp_code = @p2", fileName, mmId, empCode) > 0) return true;
            return db.Exec("INSERT INTO EmpMileStone (emp_code, MM_ID, ME_DOCNAME, ME_COMPLETED) VALUES (@p0, @p1, @p2, 'N')", empCode, mmId, fileName) == 1;
        }

        /// <summary>Tells HR (the admin address) that a new employee uploaded a document.</summary>
        public void SendEmailForMyDocUpload(int empCode, string docName)
        {
            var setup = new HRUserSetup.PayslipUserSetUp(provider);
            setup.WebUserSetup();
            object name = new SpineDBCommon.Interface.DBCommon(provider).Scalar("SELECT emp_name FROM empinfo WHERE emp_code = @p0", empCode);
            GlobalFunctions.SendEMail(setup.AdminEmailAdd, setup.AdminEmailAdd, "Document uploaded", name + " has uploaded the document " + docName + ".", false);
        }

        /// <summary>The employee's insurance policies (EmpPolicy).</summary>
        public DataTable CallFill_Policy(int empCode) => new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT PolicyName, PolicyNo, PlanName, PlanNo, PolicyTypeName, CoName, ForParents, Amount, PremiumAmt, StDate, LastDate, PremiumMonths FROM EmpPolicy WHERE emp_code = @p0 ORDER BY StDate", empCode);

        // Sets a data source's select on the provider's database; values become its parameters after any the page added.
        void Bind(ref SqlDataSource ds, string sql, params object[] values)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = sql;
            foreach (var v in values) ds.SelectParameters.Add("v", DbType.Int32, Convert.ToString(v));
            new SpineDBCommon.Interface.DBCommon(provider).GetSqlDataSource(ref ds);
        }
    }
}
