/*
 * Brings the web application's database up to the latest version by running numbered upgrade steps
 * in turn. StartApplicationUpgrade reads the stored version from user_info and picks the starting
 * step, or refuses. UpgradeApplication then calls one step method per compact version number until
 * the latest is reached or a step returns -1. UpgradeWeb609 issues its SQL Server or Oracle
 * statements, writes the configuration, runs UpgradeDbadminForGoogleAzureAD and records version
 * 6.0.9 through UpdateUser_Info. The statements share the sb, mCmd1, objDB and dt members, and
 * each statement overwrites the text of the one before. After a failure, Reset_WebVer writes the
 * earlier version back.
 */
using System;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.OleDb;

using System.Security;
using System.Security.Cryptography;
using Microsoft.VisualBasic;
using SpineCommon;
using SpineDBCommon.Interface;
using SelmeZo;

namespace SpineWorkFlow
{
    public partial class WebUpgrade
    {
        #region Method: UpgradeWeb609(ref string errMsg, string Previous_MajorVer)
        /// <summary>
        /// Returns 609 when the step finishes and its version is recorded, or -1 with errMsg set.
        /// The caller adds one to the result to choose the next step, so the value returned must
        /// equal this step's own number.
        /// </summary>
        public int UpgradeWeb609(ref string errMsg, string Previous_MajorVer)
        {
            // Only failures outside the per-statement catches reach the outer catch, such as
            // reading the session when there is no current request. They end the step with -1 and
            // the exception's message.
            try
            {
                // The same string is the WebVersion written to user_info at the end.
                string stW = "6.0.9";
                // The compact form of this step's version. "6.0.9" becomes 609, which the caller
                // compares with the latest major version to stop the chain.
                int icheckUpMajor = Convert.ToInt32(stW.Replace(".", ""));
                // bres turns false only when the Azure AD admin upgrade below fails.
                bool bres = true;
                // The minor upgrade number that is stored with this version once the step
                // succeeds.
                int iupgrade = 6903;
                // The key check that follows reads Session["ModuleKey"] through
                // HttpContext.Current, so the step needs a live web request. Without one the
                // access throws and the step returns -1.
                SelmeZo.SelmeZo objEss = new SelmeZo.SelmeZo();
                // Every DDL and data statement below is wrapped in its own empty catch. This lets
                // a rerun, where a column, table or constraint already exists, carry on past the
                // error. A real failure in any one of them is also ignored.
                objEss.ValidateEssKey(Convert.ToString(System.Web.HttpContext.Current.Session["ModuleKey"]));

                // Cleared here, so a successful step hands back an empty message.
                errMsg = string.Empty;
                // Only the SQL Server and Oracle types are handled. Any other database type skips
                // all schema changes but still records the version.
                switch (WebConnection.SpineGlobal.GDatabaseType)
                {
                    // Both SQL Server database types run the same statements, which use the dbo
                    // schema and SQL Server column types.
                    case (int)WebConnection.SpineGlobal.DatabaseTypes.SqlServer:
                    case (int)WebConnection.SpineGlobal.DatabaseTypes.SqlServerMix:
                        // Each statement reuses the shared builder and command. The builder is
                        // cleared, its text is copied into mCmd1, and the command's parameters are
                        // cleared because none of these statements takes any.
                        sb.Clear();
                        // The new regime column starts null on every request row until the update
                        // further down fills the pending ones.
                        sb.Append(" alter table dbo.EmpFlagSett_req add TaxRegime_2627 tinyint ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            // objDB runs the command text with the empty parameter collection.
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // The login table gets the same column, so login and request records both
                        // carry the new regime value.
                        sb.Append(" alter table dbo.EmpUserLogin add TaxRegime_2627 tinyint ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // The control is renamed only when no control with the new name exists
                        // yet. This keeps a rerun from creating a duplicate name in module 17.
                        sb.Append(" select * from dbo.controlmast where controlname='TaxRegime_2627' and Moduleid=17 ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            dt = new DataTable();
                            // The empty DataTable made on the previous line is replaced at once by
                            // the helper's result. The null test below covers a helper that
                            // returns nothing.
                            dt = GlobalFunctions.getDataTable(objDB.ExecDataSet(mCmd1.CommandText, mCmd1.Parameters));
                            if (dt == null || dt.Rows.Count == 0)
                            {
                                sb.Clear();
                                // This statement's casing of the old name differs from the Oracle
                                // branch's.
                                sb.Append(" update dbo.ControlMast set ControlName='TaxRegime_2627' where Moduleid=17 and ControlName='Taxregime_2526' ");
                                mCmd1.CommandText = sb.ToString();
                                mCmd1.Parameters.Clear();
                                try
                                {
                                    // When no control named Taxregime_2526 exists in module 17,
                                    // the update changes no row and raises no error.
                                    objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                                }
                                catch (Exception ec)
                                {
                                }
                            }
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // Only pending requests carry the previous regime value into the new
                        // column, and only where it has not been set. This lets the statement be
                        // run again without overwriting anything.
                        sb.Append(" Update EmpflagSett_req Set TaxRegime_2627 = Taxregime_2526 Where ApproveFlag = 'P' And TaxRegime_2627 Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // Logins with no value get regime 1. Rows already set keep their value, so
                        // a rerun changes nothing.
                        sb.Append(" Update dbo.EmpUserLogin Set TaxRegime_2627 = 1 Where TaxRegime_2627 Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        // The column must exist before the update below fills it. On a rerun the
                        // add fails quietly and the update still finds the column.
                        sb.Clear();
                        sb.Append(" alter table dbo.Expenses add RelWithOwner tinyint ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // Existing rows of type 'P' with payment type 'R' get 10, which the lookup
                        // below lists as "No relation".
                        sb.Append(" Update dbo.Expenses Set RelWithOwner = 10 Where Type = 'P' And type_of_payment = 'R' And RelWithOwner Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        // Reads any relationship lookup rows already present, to decide whether
                        // the ten defaults are added.
                        sb.Clear();
                        sb.Append(" SELECT ItemText, ItemVal FROM ConstMast ");
                        sb.Append(" WHERE TabName='EXPENSES' AND FieldName='RELWITHOWNER' ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            dt = new DataTable();
                            dt = GlobalFunctions.getDataTable(objDB.ExecDataSet(mCmd1.CommandText, mCmd1.Parameters));
                            // The ten relationship values are inserted only when none exist. A
                            // partial set of rows is left as it is.
                            if (dt == null || dt.Rows.Count == 0)
                            {
                                sb.Clear();
                                // All ten rows go in through one INSERT ... SELECT, so they are
                                // added together or not at all. The rows are listed by label, not
                                // by value: Father is 1, Mother 2, and so on up to No relation at
                                // 10.
                                sb.Append(" INSERT INTO ConstMast (TabName, FieldName, ItemText, ItemVal) ");
                                sb.Append(" SELECT *");
                                sb.Append(" FROM (");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Brother', 3 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Daughter', 6 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Father', 1 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Father-in-law', 8 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Mother', 2 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Mother-in-law', 7 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'No relation', 10 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Other', 9 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Sister', 4 UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Son', 5");
                                // The derived table names its columns in the alias, which SQL
                                // Server accepts; the Oracle branch builds the same rows from
                                // DUAL.
                                sb.Append(" ) AS src (TabName, FieldName, ItemText, ItemVal)");
                                mCmd1.CommandText = sb.ToString();
                                mCmd1.Parameters.Clear();
                                try
                                {
                                    objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                                }
                                catch (Exception ec)
                                {
                                }
                            }
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // The three PMSWebSetUp settings are added as tinyint columns before the
                        // updates that give them defaults.
                        sb.Append(" alter table PMSWebSetUp add FeedbackCommIsMan tinyint ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table PMSWebSetUp add ShowWtgRatingScoreOn tinyint ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table PMSWebSetUp add ShowPastAppraisalPrev tinyint ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // Only null values are defaulted, so settings already chosen survive a
                        // rerun.
                        sb.Append(" Update PMSWebSetUp Set FeedbackCommIsMan = 1 Where FeedbackCommIsMan Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // Sets the default 1 only where no value was chosen.
                        sb.Append(" Update PMSWebSetUp Set ShowWtgRatingScoreOn = 1 Where ShowWtgRatingScoreOn Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // The past appraisal setting defaults to 0, unlike the two settings above,
                        // which default to 1.
                        sb.Append(" Update PMSWebSetUp Set ShowPastAppraisalPrev = 0 Where ShowPastAppraisalPrev Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // The alias column gets no default, so existing city types keep a null
                        // alias.
                        sb.Append(" alter table dbo.ExpenseCityType add CityTypeAlias nvarchar(255) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        // The table is created before its key and constraints are added. If the
                        // table already exists, the create fails quietly and the constraint steps
                        // then fail quietly too.
                        sb.Clear();
                        sb.Append(" CREATE TABLE dbo.MsgPopupMast( ");
                        // Id is declared NOT NULL because the primary key added next needs a
                        // non-null column.
                        sb.Append(" Id int NOT NULL, ");
                        sb.Append(" Msg_title nvarchar (150) NOT NULL, ");
                        // nvarchar(max) holds the message text; the Oracle branch uses CLOB for
                        // it.
                        sb.Append(" MsgInfo nvarchar (max) NULL, ");
                        sb.Append(" ) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // The key is added in a separate statement after the create, and it fails
                        // quietly when pk_MsgPopupMast already exists.
                        sb.Append(" Alter Table dbo.MsgPopupMast Add Constraint pk_MsgPopupMast Primary Key(Id) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // MsgPopupTrans gets no primary key; the unique constraint added next is
                        // its only rule on rows.
                        sb.Append(" CREATE TABLE dbo.MsgPopupTrans( ");
                        sb.Append(" emp_code int NOT NULL, ");
                        sb.Append(" MsgPopup_Id int NOT NULL, ");
                        sb.Append(" ) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // The unique pair of employee and message allows each popup to be recorded
                        // at most once per employee.
                        sb.Append(" ALTER TABLE dbo.MsgPopupTrans ADD CONSTRAINT uk_MsgPopupTrans UNIQUE(emp_code, MsgPopup_Id) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        // Leaves the switch. The configuration, Azure AD and version steps after
                        // it run for every database type.
                        break;

                    // The Oracle branch leaves out the dbo prefix and uses Number(3) for the small
                    // flag columns.
                    case (int)WebConnection.SpineGlobal.DatabaseTypes.Oracle:
                        sb.Clear();
                        sb.Append(" alter table EmpFlagSett_req add TaxRegime_2627 Number(3) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table EmpUserLogin add TaxRegime_2627 Number(3) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // Unquoted Oracle identifiers are not case-sensitive, so the lower-case
                        // table and column names here still match ControlMast.
                        sb.Append(" select * from controlmast where controlname='TaxRegime_2627' and Moduleid=17 ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            dt = new DataTable();
                            dt = GlobalFunctions.getDataTable(objDB.ExecDataSet(mCmd1.CommandText, mCmd1.Parameters));
                            // The Oracle branch repeats the SQL Server steps in the same order,
                            // with Number and varchar2 types in place of tinyint and nvarchar.
                            if (dt == null || dt.Rows.Count == 0)
                            {
                                sb.Clear();
                                // Oracle compares string literals case-sensitively by default, so
                                // only a control named exactly TaxRegime_2526 is renamed.
                                sb.Append(" update ControlMast set ControlName='TaxRegime_2627' where Moduleid=17 and ControlName='TaxRegime_2526' ");
                                mCmd1.CommandText = sb.ToString();
                                mCmd1.Parameters.Clear();
                                try
                                {
                                    objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                                }
                                catch (Exception ec)
                                {
                                }
                            }
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        // Both regime columns are unquoted, so Oracle matches them whatever their
                        // case.
                        sb.Append(" Update EmpflagSett_req Set TaxRegime_2627 = Taxregime_2526 Where ApproveFlag = 'P' And TaxRegime_2627 Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" Update EmpUserLogin Set TaxRegime_2627 = 1 Where TaxRegime_2627 Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table Expenses add RelWithOwner Number(3) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" Update Expenses Set RelWithOwner = 10 Where Type = 'P' And type_of_payment = 'R' And RelWithOwner Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" SELECT ItemText, ItemVal FROM ConstMast ");
                        sb.Append(" WHERE TabName='EXPENSES' AND FieldName='RELWITHOWNER' ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            dt = new DataTable();
                            dt = GlobalFunctions.getDataTable(objDB.ExecDataSet(mCmd1.CommandText, mCmd1.Parameters));
                            if (dt == null || dt.Rows.Count == 0)
                            {
                                sb.Clear();
                                sb.Append(" INSERT INTO ConstMast (TabName, FieldName, ItemText, ItemVal) ");
                                sb.Append(" SELECT *");
                                sb.Append(" FROM (");
                                // Oracle needs a FROM clause in every SELECT, so each literal row
                                // selects from DUAL.
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Brother', 3 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Daughter', 6 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Father', 1 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Father-in-law', 8 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Mother', 2 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Mother-in-law', 7 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'No relation', 10 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Other', 9 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Sister', 4 FROM DUAL UNION ALL");
                                sb.Append(" SELECT 'EXPENSES', 'RELWITHOWNER', 'Son', 5 FROM DUAL");
                                // Oracle does not accept AS before a table alias, so the derived
                                // table is named src directly. The INSERT takes its four columns
                                // by position.
                                sb.Append(" ) src");
                                mCmd1.CommandText = sb.ToString();
                                mCmd1.Parameters.Clear();
                                try
                                {
                                    objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                                }
                                catch (Exception ec)
                                {
                                }
                            }
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table PMSWebSetUp add FeedbackCommIsMan Number(3) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table PMSWebSetUp add ShowWtgRatingScoreOn Number(3) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table PMSWebSetUp add ShowPastAppraisalPrev Number(3) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" Update PMSWebSetUp Set FeedbackCommIsMan = 1 Where FeedbackCommIsMan Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" Update PMSWebSetUp Set ShowWtgRatingScoreOn = 1 Where ShowWtgRatingScoreOn Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" Update PMSWebSetUp Set ShowPastAppraisalPrev = 0 Where ShowPastAppraisalPrev Is Null ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" alter table ExpenseCityType add CityTypeAlias varchar2(255) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" CREATE TABLE MsgPopupMast( ");
                        // Number(10) holds the integer key.
                        sb.Append(" Id Number(10) NOT NULL, ");
                        sb.Append(" Msg_title varchar2 (150) NOT NULL, ");
                        // CLOB holds the message text, and the last column has no trailing comma,
                        // which Oracle does not accept.
                        sb.Append(" MsgInfo CLOB NULL ");
                        sb.Append(" ) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" Alter Table MsgPopupMast Add Constraint pk_MsgPopupMast Primary Key(Id) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" CREATE TABLE MsgPopupTrans( ");
                        sb.Append(" emp_code Number(10) NOT NULL, ");
                        sb.Append(" MsgPopup_Id Number(10) NOT NULL ");
                        sb.Append(" ) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        sb.Clear();
                        sb.Append(" ALTER TABLE MsgPopupTrans ADD CONSTRAINT uk_MsgPopupTrans UNIQUE(emp_code, MsgPopup_Id) ");
                        mCmd1.CommandText = sb.ToString();
                        mCmd1.Parameters.Clear();
                        try
                        {
                            objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                        }
                        catch (Exception ec)
                        {
                        }

                        break;
                }

                // This runs whatever the outcome of the schema statements, because their failures
                // were swallowed above.
                WriteConfigfile();

                // Runs for every database type, including any that skipped the switch. A false
                // result marks the step as failed.
                if (!UpgradeDbadminForGoogleAzureAD())
                {
                    bres = false;
                }

                // A failed Azure AD admin upgrade stops this step before the version is recorded.
                // The caller then restores the previous version.
                if (!bres)
                {
                    return -1;
                }


                // The new version is written only after all schema work. A failed write returns
                // -1, so the chain does not treat this step as done.
                if (UpdateUser_Info(stW, iupgrade))
                {
                    // Its result is ignored; that method returns true even when it fails.
                    UpdateUser_InfoForAPI();
                    return icheckUpMajor;
                }
                else
                {
                    errMsg = "Failed to update upgrade version.";
                    return -1;
                }
            }
            catch (Exception ex)
            {
                // The message is passed up, and UpgradeApplication puts its own text in front of
                // it.
                errMsg = ex.Message;
                return -1;
            }
        }

        #endregion

        /// <summary>
        /// Writes the given version string and minor number to user_info with today's date. It
        /// returns true once the statement runs without throwing, whatever the number of rows
        /// changed. Both the step that records a new version and Reset_WebVer use it.
        /// </summary>
        public bool UpdateUser_Info(string WebVersion, int upgradeno)
        {
            try
            {
                // GetCommand receives mCmd1 by reference and the builder is replaced, so later
                // statements use the command and builder made here.
                WebConnection.SpineGlobal.GetCommand(ref mCmd1);
                sb = new StringBuilder();

                // This statement has no WHERE clause, so every row in user_info gets the same
                // version. The OLE DB placeholders are positional, so the parameters must be added
                // in this order.
                sb.Append(" Update user_info set  WebVersion =?, upgradeno = ?, WebLastUpdate =? ");

                mCmd1.CommandText = sb.ToString();
                mCmd1.Parameters.Clear();

                mCmd1.Parameters.Add("@WebVersion", OleDbType.VarChar);
                mCmd1.Parameters.Add("@upgradeno", OleDbType.Integer);
                // DBDate carries a date with no time part, which matches the Date value set below.
                mCmd1.Parameters.Add("@WebLastUpdate", OleDbType.DBDate);

                // The names given at Add only locate the parameters for their values; the
                // statement binds them by position.
                mCmd1.Parameters["@WebVersion"].Value = WebVersion;
                mCmd1.Parameters["@upgradeno"].Value = upgradeno;
                // Only the date is stored, with the time of day dropped.
                mCmd1.Parameters["@WebLastUpdate"].Value = System.DateTime.Now.Date;
                objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                return true;
            }
            catch (Exception ec)
            {
                // Any failure is reported as false, with no message. The caller sets its own error
                // text.
                return false;
            }
        }

        /// <summary>
        /// Writes the latest minor numbers of the da, dar and eds components to every user_info
        /// row. The step above calls it only after UpdateUser_Info succeeds.
        /// </summary>
        public bool UpdateUser_InfoForAPI()
        {
            try
            {
                // Like UpdateUser_Info, this replaces the shared command and builder before use.
                WebConnection.SpineGlobal.GetCommand(ref mCmd1);
                sb = new StringBuilder();

                // All rows are updated with the latest minor numbers for the da, dar and eds
                // components. The placeholders are positional, as above.
                sb.Append(" Update user_info set  da_upgradeno = ?, dar_upgradeno = ?, eds_upgradeno = ? ");

                mCmd1.CommandText = sb.ToString();
                mCmd1.Parameters.Clear();

                mCmd1.Parameters.Add("@da_upgradeno", OleDbType.Integer);
                mCmd1.Parameters.Add("@dar_upgradeno", OleDbType.Integer);
                mCmd1.Parameters.Add("@eds_upgradeno", OleDbType.Integer);

                // The values come from latestMinor_daversion, latestMinor_darversion and
                // latestMinor_edsversion, not from arguments, so the method takes none.
                mCmd1.Parameters["@da_upgradeno"].Value = latestMinor_daversion;
                mCmd1.Parameters["@dar_upgradeno"].Value = latestMinor_darversion;
                mCmd1.Parameters["@eds_upgradeno"].Value = latestMinor_edsversion;

                objDB.ExecNonQuery(mCmd1.CommandText, mCmd1.Parameters);
                return true;
            }
            catch (Exception ec)
            {
                // A failure here never blocks the upgrade; this method always returns true.
                return true; // inner table for mobile API
            }
        }

        #region Method: StartApplicationUpgrade(int Emp_Code, string UserHostAddress, ref string errMsg, ref string successMsg)
        /// <summary>
        /// Emp_Code and UserHostAddress go only into the log entry written after an upgrade
        /// attempt. successMsg is set only when the upgrade succeeds.
        /// </summary>
        public bool StartApplicationUpgrade(int Emp_Code, string UserHostAddress, ref string errMsg, ref string successMsg)
        {
            try
            {
                bool bResult = false;
                // Stays 0 when none of the checks below picks a start, which the last branch
                // reports as an already higher version.
                int iWebVersion = 0;

                errMsg = string.Empty;

                // ds is cleared before the reload, so a null from Getuser_infoList is caught by
                // the test below instead of an older data set passing it.
                ds = null;
                ds = Getuser_infoList();
                if (ds != null)
                {
                    // Only the first row of user_info is read; the version updates write the same
                    // values to every row.
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        int iMajor_WebVersion = 0;
                        int iMinor_WebVersion = 0;
                        string sMajorVer = string.Empty;
                        int iMinorVer = 0;

                        // The dotted version string is made into a compact integer by dropping the
                        // dots. For example, "6.0.8" becomes 608. Conversion.Val returns 0 for an
                        // empty or non-numeric value instead of throwing.
                        iMajor_WebVersion = Convert.ToInt32(Conversion.Val(Convert.ToString(ds.Tables[0].Rows[0]["WebVersion"]).Replace(".", "")));
                        // Adding String.Empty turns a DBNull upgradeno into an empty string, which
                        // Conversion.Val reads as 0.
                        iMinor_WebVersion = Convert.ToInt32(Conversion.Val(ds.Tables[0].Rows[0]["upgradeno"] + String.Empty));
                        // The dotted string is kept as read, so a failed upgrade can write it back
                        // exactly.
                        sMajorVer = Convert.ToString(ds.Tables[0].Rows[0]["WebVersion"]);
                        // The minor number is read again as Int16 so it can be passed back
                        // unchanged if the version has to be reset.
                        iMinorVer = Convert.ToInt16(Conversion.Val(ds.Tables[0].Rows[0]["upgradeno"] + String.Empty));
                        ///While updating in spine the web version may be lesser than of required upgradation or the upgradation number may also lesser, so we should upgrade

                        if (iMajor_WebVersion < payroll_MajorWebversion || iMinor_WebVersion < payroll_MinorWebversion)
                        {
                            // The upgrade is refused when either number is below the payroll
                            // minimum, even if the other is current. For example, a major at the
                            // latest value with a low upgradeno still gives -1.
                            iWebVersion = -1;
                        }

                        else if (iMajor_WebVersion < latestMajor_webversion)
                        {
                            // For example, a stored "6.0.8" gives 608. With a latest major of 609,
                            // the chain starts at step 608, so that step runs again before 609.
                            iWebVersion = iMajor_WebVersion;
                        }
                        else if (iMinor_WebVersion < latestMinor_webversion)
                        {
                            // When the major is current but upgradeno is below the latest minor,
                            // the current major's step runs again and records the newer minor
                            // number.
                            iWebVersion = iMajor_WebVersion;
                        }

                        // Here -1 means the database is too old for a web upgrade, a positive
                        // value is the step to start from, and 0 means no newer step applies.
                        if (iWebVersion < 0)
                        {
                            errMsg = "Please upgrade your Application from Desktop Payroll.";
                        }
                        else if (iWebVersion > 0)
                        {
                            // The raw version string and the Int16 minor number travel with the
                            // call, so a failure can restore them.
                            if (UpgradeApplication(iWebVersion, sMajorVer, iMinorVer, ref errMsg))
                            {
                                bResult = true;
                                // The attempt is logged with the employee and host address on both
                                // paths.
                                CreateLogs(" successfully.", Emp_Code, UserHostAddress);
                                successMsg = "Software upgraded successfully";
                            }
                            else
                            {
                                CreateLogs("  Unsuccessful.", Emp_Code, UserHostAddress);
                            }
                        }

                        else if (iWebVersion == 0)
                        {
                            // Reached when the stored numbers are at or above both latest values
                            // while meeting the payroll minimum.
                            errMsg = "Your Application database is upgraded with higher version.";
                        }

                    }
                }
                // The method returns false whenever there are no version rows, the upgrade is
                // refused, or it is not needed. In those cases errMsg tells them apart, except
                // when no rows come back, where errMsg stays empty.
                return bResult;
            }
            catch (Exception ex)
            {
                // An exception while reading the version is reported here. For example, an
                // upgradeno above 32767 makes Convert.ToInt16 throw.
                errMsg = ex.Message;
                return false;
            }
        }
        #endregion

        #region Method: UpgradeApplication(int pWebVersion, string Previous_MajorVer, int Previous_MinorVer, ref string errMsg)
        /// <summary>
        /// Runs the step chain from pWebVersion and restores the earlier version on any failure. It
        /// returns true only when the chain and the menu update both succeed.
        /// </summary>
        private bool UpgradeApplication(int pWebVersion, string Previous_MajorVer, int Previous_MinorVer, ref string errMsg)
        {
            try
            {
                bool bResult = false;
                int iWebVersion = pWebVersion;
                errMsg = string.Empty;
                do
                {
                    // A start of zero or less ends the chain at once with this message and leaves
                    // the result false.
                    if (iWebVersion <= 0)
                    {
                        errMsg = "Invalid Web version found.";
                        break;
                    }

                    // A number with no case here runs nothing. It passes the checks below
                    // unchanged and is raised by one, so the loop walks up to the next number that
                    // has a step. For example, a start of 410 runs nothing at 410 and 411, then
                    // step 412.
                    switch (iWebVersion)
                    {
                        // The steps before 602 take no previous version argument.
                        case 412:
                            iWebVersion = UpgradeWeb412(ref errMsg);
                            break;
                        case 500:
                            iWebVersion = UpgradeWeb50(ref errMsg);
                            break;
                        case 501:
                            iWebVersion = UpgradeWeb501(ref errMsg);
                            break;
                        case 600:
                            iWebVersion = UpgradeWeb600(ref errMsg);
                            break;
                        case 601:
                            iWebVersion = UpgradeWeb601(ref errMsg);
                            break;
                        case 602:
                            iWebVersion = UpgradeWeb602(ref errMsg, Previous_MajorVer);
                            break;
                        case 603:
                            iWebVersion = UpgradeWeb603(ref errMsg, Previous_MajorVer);
                            break;
                        case 604:
                            iWebVersion = UpgradeWeb604(ref errMsg, Previous_MajorVer);
                            break;
                        case 605:
                            iWebVersion = UpgradeWeb605(ref errMsg, Previous_MajorVer);
                            break;
                        case 606:
                            iWebVersion = UpgradeWeb606(ref errMsg, Previous_MajorVer);
                            break;
                        case 607:
                            iWebVersion = UpgradeWeb607(ref errMsg, Previous_MajorVer);
                            break;
                        case 608:
                            iWebVersion = UpgradeWeb608(ref errMsg, Previous_MajorVer);
                            break;
                        case 609:
                            iWebVersion = UpgradeWeb609(ref errMsg, Previous_MajorVer);
                            break;
                    }
                    // A failing step ends the chain, and its own errMsg is kept after the prefix.
                    if (iWebVersion < 0)
                    {
                        errMsg = "Some error occured while upgrading application, " + errMsg;
                        break;
                    }
                    else if (iWebVersion >= latestMajor_webversion)
                    {
                        break;
                    }
                    // Each step returns its own compact version, so adding one gives the next step
                    // to run. For example, 608 returns 608 and the next pass runs 609.
                    iWebVersion = iWebVersion + 1;
                    // Version numbers have gaps between majors, so the step after the last minor
                    // of a major is remapped to the first step of the next major.
                    JumpUpgradeNo(ref iWebVersion);
                    // Cleared between successful steps, so only a failing step's text remains at
                    // the end.
                    errMsg = string.Empty;
                } while (true);
                // The upgrade counts as complete only when the chain ends exactly on the latest
                // major version. An early break on an invalid or failed step leaves it false.
                if (iWebVersion == latestMajor_webversion)
                {
                    bResult = true;
                }
                if (bResult)
                {
                    // The menu is updated only after a complete chain. A failure here also counts
                    // as a failed upgrade and leads to the version reset below.
                    if (!Updatemenu_info())
                    {
                        errMsg = "Some error occured while upgrading application, failed to upgrade menu. ";
                        bResult = false;
                    }
                }
                // On any failure the stored version is put back to the value read before the
                // upgrade. Schema changes already applied are not undone, so later runs repeat
                // them and rely on each step tolerating already-applied changes.
                if (!bResult)
                {
                    Reset_WebVer(Previous_MajorVer, Previous_MinorVer);
                }

                return bResult;
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                // An exception in the loop also writes the earlier version back before returning
                // false.
                Reset_WebVer(Previous_MajorVer, Previous_MinorVer);
                return false;
            }
        }

        /// <summary>
        /// This restores the version read before the upgrade. The date is still set to today, and a
        /// failure to reset is ignored.
        /// </summary>
        private void Reset_WebVer(string Previous_MajorVer, int Previous_MinorVer)
        {
            try
            {
                // Previous_MinorVer carries the upgradeno read before the upgrade, so both version
                // columns go back to their earlier values.
                UpdateUser_Info(Previous_MajorVer, Previous_MinorVer);
            }
            catch (Exception ex)
            {
                //nothing
            }
        }

        /// <summary>
        /// The loop's counter is changed in place through ref.
        /// </summary>
        private void JumpUpgradeNo(ref int UpgradeDoneNo)
        {

            // 413 and 502 are reached by adding one after steps 412 and 501. No step exists for
            // either number, so they map to 500 and 600. Any other value passes through unchanged.
            switch (UpgradeDoneNo)
            {
                case 413:
                    UpgradeDoneNo = 500;
                    break;
                case 502:
                    UpgradeDoneNo = 600;
                    break;
            }
        }
        #endregion
    }
}
