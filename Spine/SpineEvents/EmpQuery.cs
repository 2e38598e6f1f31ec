/*
 * Loads, lists and saves HR query threads in HRQueryMast, where a head query has HRQueryId equal
 * to HeadQueryId and each reply carries the head's id. The Fill methods do not run SQL themselves;
 * they point a SqlDataSource at the shared List query plus a WHERE clause, with values bound as
 * @p0, @p1 and so on by position. CallFillHRQueryMast copies one row into the properties, and
 * SaveQuery writes those properties back. Read and closed flags are set across a whole thread by
 * HeadQueryId.
 */
using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;

namespace SpineEvents
{
    /// <summary>An employee's query to HR (HRQueryMast): a head query and its replies (HeadQueryId), approvers per category (QueHRCategoryApprover).</summary>
    public class EmpQuery
    {
        /// <summary>
        /// The provider is kept in encoded form because Bind decodes it into the data source's
        /// connection string; Db is built from the same value.
        /// </summary>
        readonly string provider;
        internal readonly DBCommon Db;

        public EmpQuery(string provider) { this.provider = provider; Db = new DBCommon(provider); }

        public int Emp_Code { get; set; }
        public int HRQueryId { get; set; }
        public int HeadQueryId { get; set; }
        public int QueHRCategoryId { get; set; }
        public int QueryHRSubCategoryId { get; set; }
        public DateTime QueryDate { get; set; }
        public string QueryText { get; set; }
        public string QuerySub { get; set; }
        public byte QuePriority { get; set; }
        public string QueAttachFile { get; set; }
        public int IsEditMode { get; set; }
        public int IsClosed { get; set; }
        public string CloseRemark { get; set; }
        public DateTime? CloseDt { get; set; }
        public string EmpName { get; set; }
        public string emp_t_code { get; set; }
        public string br_code { get; set; }
        public Exception ex { get; set; }

        const string List = "SELECT q.HRQueryId, q.QueryDate, e.emp_t_code, e.emp_name, q.QueryText, q.IsEditMode, q.QuePriority, ISNULL(q.QueAttachFile, '') AS QueAttachFile, "
            + "(SELECT COUNT(*) FROM HRQueryMast r WHERE r.HeadQueryId = q.HRQueryId AND r.HRQueryId <> q.HRQueryId) AS NoOfReplies, "
            + "(SELECT COUNT(*) FROM HRQueryMast r WHERE r.HeadQueryId = q.HRQueryId AND r.IsRead = 0 AND r.Emp_Code <> @p0) AS NoOfUnReadReplies, "
            + "ISNULL((SELECT MAX(r.QueryDate) FROM HRQueryMast r WHERE r.HeadQueryId = q.HRQueryId), q.QueryDate) AS PendingDt, ISNULL(e.photo, '') AS photo, q.IsClosed, "
            + "ISNULL(q.CloseRemark, '') AS CloseRemark, CASE WHEN ISNULL(q.CloseRemark, '') = '' THEN 0 ELSE 1 END AS IsCloseRemark, q.CloseDt, q.QueHRCategoryId, q.QueryHRSubCategoryId, "
            + "(SELECT COUNT(*) FROM HRQueryMast r WHERE r.HeadQueryId = q.HRQueryId) AS TotalQueryCount, q.QuerySub, c.QueHRCategoryName, s.QueryHRSubCategoryName "
            + "FROM HRQueryMast q INNER JOIN empinfo e ON e.emp_code = q.Emp_Code INNER JOIN QueHRCategory c ON c.QueHRCategoryId = q.QueHRCategoryId "
            + "INNER JOIN QueryHRSubCategory s ON s.QueryHRSubCategoryId = q.QueryHRSubCategoryId ";

        internal void Bind(SqlDataSource ds)
        {
            // An empty provider falls back to the admin provider.
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(string.IsNullOrEmpty(provider) ? WebConnection.SpineGlobal.GAdminProvider : provider);
            ds.ProviderName = Db.ProviderName;
            // Clearing is needed because a data source reused across calls would otherwise keep
            // parameters from an earlier query.
            ds.SelectParameters.Clear();
        }

        void Bind(SqlDataSource ds, string sql, params string[] values)
        {
            Bind(ds);
            ds.SelectCommand = sql;
            // Parameter names follow value order, so values[0] binds to @p0 in both List and the
            // WHERE clause.
            for (int i = 0; i < values.Length; i++) ds.SelectParameters.Add("p" + i, values[i]);
        }

        /// <summary>The employee's head queries, closed ("1"), open ("0") or all ("All"), latest first.</summary>
        public void FillHRQueries(SqlDataSource ds, int emp, string isClosed, string fromDate, string toDate) =>
            Bind(ds, List + "WHERE q.HRQueryId = q.HeadQueryId AND q.Emp_Code = @p0 AND (@p1 = 'All' OR q.IsClosed = @p1) ORDER BY q.HRQueryId DESC", emp.ToString(), isClosed);

        /// <summary>The head queries of the categories the approver answers (all of them for HR).</summary>
        public void FillAdminQueryList(SqlDataSource ds, int emp, bool isHR, string isClosed, string fromDate, string toDate) =>
            Bind(ds, List + "WHERE q.HRQueryId = q.HeadQueryId AND (@p2 = 1 OR q.QueHRCategoryId IN (SELECT a.QueHRCategoryId FROM QueHRCategoryApprover a WHERE a.Emp_Code = @p0)) "
                + "AND (@p1 = 'All' OR q.IsClosed = @p1) ORDER BY q.HRQueryId DESC", emp.ToString(), isClosed, isHR ? "1" : "0");

        /// <summary>The thread of a head query, oldest first.</summary>
        public void FillHRReplys(SqlDataSource ds, int headId) =>
            Bind(ds, List + "WHERE q.HeadQueryId = @p1 ORDER BY q.HRQueryId", "0", headId.ToString());

        /// <summary>
        /// Gives the other approvers of the category, with emp left out.
        /// </summary>
        public DataSet GetQueryApproverList(int categoryId, int emp) =>
            Db.Table("SELECT a.Emp_Code, e.emp_name FROM QueHRCategoryApprover a INNER JOIN empinfo e ON e.emp_code = a.Emp_Code WHERE a.QueHRCategoryId = @p0 AND a.Emp_Code <> @p1", categoryId, emp).DataSet;

        public void CallFillHRQueryMast(int id)
        {
            var t = Db.Table("SELECT q.*, e.emp_name, e.emp_t_code, e.br_code FROM HRQueryMast q INNER JOIN empinfo e ON e.emp_code = q.Emp_Code WHERE q.HRQueryId = @p0", id);
            // When no row is found, every property keeps its earlier value.
            if (t.Rows.Count == 0) return;
            var r = t.Rows[0];
            Emp_Code = Convert.ToInt32(r["Emp_Code"]); HRQueryId = id; HeadQueryId = Convert.ToInt32(r["HeadQueryId"]);
            QueHRCategoryId = Convert.ToInt32(r["QueHRCategoryId"]); QueryHRSubCategoryId = Convert.ToInt32(r["QueryHRSubCategoryId"]);
            QueryDate = Convert.ToDateTime(r["QueryDate"]); QueryText = Convert.ToString(r["QueryText"]); QuerySub = Convert.ToString(r["QuerySub"]);
            QuePriority = Convert.ToByte(r["QuePriority"]); QueAttachFile = Convert.ToString(r["QueAttachFile"]); IsEditMode = Convert.ToInt32(r["IsEditMode"]);
            // A DBNull CloseDt becomes null because the as-cast fails.
            IsClosed = Convert.ToInt32(r["IsClosed"]); CloseRemark = Convert.ToString(r["CloseRemark"]); CloseDt = r["CloseDt"] as DateTime?;
            EmpName = Convert.ToString(r["emp_name"]); emp_t_code = Convert.ToString(r["emp_t_code"]); br_code = Convert.ToString(r["br_code"]);
        }

        /// <summary>Inserts the query (a new head query heads its own thread) or updates it; false with ex set on failure.</summary>
        public bool SaveQuery(int id, bool isNew)
        {
            try
            {
                // Index 13 (id) is used only by the UPDATE; the INSERT reads @p0 to @p12.
                object[] v = { Emp_Code, HeadQueryId, QueHRCategoryId, QueryHRSubCategoryId, QueryDate, QuerySub, QueryText, QuePriority, QueAttachFile, IsEditMode, IsClosed, CloseRemark, CloseDt, id };
                // The UPDATE rewrites every column from the properties, so a caller should load
                // the row with CallFillHRQueryMast first and then change it.
                if (id != 0)
                    Db.Exec("UPDATE HRQueryMast SET Emp_Code = @p0, HeadQueryId = @p1, QueHRCategoryId = @p2, QueryHRSubCategoryId = @p3, QueryDate = @p4, QuerySub = @p5, QueryText = @p6, "
                        + "QuePriority = @p7, QueAttachFile = @p8, IsEditMode = @p9, IsClosed = @p10, CloseRemark = @p11, CloseDt = @p12 WHERE HRQueryId = @p13", v);
                else
                {
                    // SCOPE_IDENTITY returns the new row's id, which becomes HRQueryId; new rows
                    // always start with IsRead 0.
                    HRQueryId = Convert.ToInt32(Db.Scalar("INSERT INTO HRQueryMast (Emp_Code, HeadQueryId, QueHRCategoryId, QueryHRSubCategoryId, QueryDate, QuerySub, QueryText, QuePriority, "
                        + "QueAttachFile, IsEditMode, IsClosed, CloseRemark, CloseDt, IsRead) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, 0); SELECT SCOPE_IDENTITY()", v));
                    // A HeadQueryId of 0 marks a new thread, so the row is made its own head and
                    // the property is set to the new id. A reply saved with IsClosed 1 closes the
                    // head row instead, with the reply's remark and date.
                    if (HeadQueryId == 0) Db.Exec("UPDATE HRQueryMast SET HeadQueryId = HRQueryId WHERE HRQueryId = @p0", HeadQueryId = HRQueryId);
                    else if (IsClosed == 1) Db.Exec("UPDATE HRQueryMast SET IsClosed = 1, CloseRemark = @p1, CloseDt = @p2 WHERE HRQueryId = @p0", HeadQueryId, CloseRemark, CloseDt);
                }
                return true;
            }
            catch (Exception e) { ex = e; return false; }
        }

        /// <summary>
        /// Only this one row is removed; replies that point to it by HeadQueryId stay in the table.
        /// The result is true when a row was deleted.
        /// </summary>
        public bool DeleteQuery(int id) => Db.Exec("DELETE FROM HRQueryMast WHERE HRQueryId = @p0", id) > 0;

        /// <summary>Marks the thread's messages from the other side as read by emp.</summary>
        public void UpdateFlag(int headId, int flag, int emp, bool isRead) =>
            Db.Exec("UPDATE HRQueryMast SET IsRead = @p2 WHERE HeadQueryId = @p0 AND Emp_Code <> @p1", headId, emp, isRead);

        /// <summary>
        /// Every row of the thread is closed, not only the head, and CloseRemark and CloseDt are
        /// left as they are.
        /// </summary>
        public void UpdateFlagClosed(int headId) => Db.Exec("UPDATE HRQueryMast SET IsClosed = 1 WHERE HeadQueryId = @p0", headId);
    }
}
