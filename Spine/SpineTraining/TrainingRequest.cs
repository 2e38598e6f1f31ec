/*
 * Records employees' training requests and moves each one through the training workflow stages
 * kept in WorkFlow_Log. The default constructor reads the provider from the web session, and every
 * read of Db opens a new DBCommon on that provider. GetAdminSql and GetEmpSql point a
 * SqlDataSource at the approver list built by WorkFlowRules, and both use the Columns select list.
 * FillTrainingRequest loads a request by ReqNo. SaveTrainingRequest either inserts a new request,
 * opens stage 1 and mails the approvers, or applies an approver's decision, which opens the next
 * stage or, on final approval, nominates the employee in TrainingTrans.
 */
using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineDBCommon.Interface;
using SpineWorkFlow;

namespace SpineTraining
{
    /// <summary>Employees' training requests (TrainingRequest) through the training workflow (module 2).</summary>
    public class TrainingRequest
    {
        readonly string provider;

        /// <summary>
        /// Outside a web request, or with no session, the chain yields null and Convert.ToString
        /// turns it into an empty provider string.
        /// </summary>
        public TrainingRequest() : this(Convert.ToString(System.Web.HttpContext.Current?.Session?["Provider"])) { }

        public TrainingRequest(string provider)
        {
            this.provider = provider;
        }

        /// <summary>
        /// Each access creates a new DBCommon, so SaveTrainingRequest keeps one in a local and runs
        /// all its statements through that one object.
        /// </summary>
        DBCommon Db => new DBCommon(provider);

        /// <summary>
        /// A ReqNo of 0 marks a new request for SaveTrainingRequest, which then assigns the next
        /// number; any other value is the key of an existing row.
        /// </summary>
        public int ReqNo { get; set; }
        public int Emp_code { get; set; }
        public DateTime ReqDt { get; set; }
        public TimeSpan ReqTime { get; set; }
        public int TopicId { get; set; }
        public string TopicName { get; set; } = "";
        /// <summary>
        /// Null when no training is chosen; then an approval adds no TrainingTrans row and the mail
        /// looks up training 0.
        /// </summary>
        public int? TR_ID { get; set; }
        public int Ref_Emp_code { get; set; }
        public string Remark { get; set; }
        /// <summary>I in process, A approved, R rejected.</summary>
        public string AppStatus { get; set; } = "";
        public string IsEditable { get; set; } = "";
        public string AppRemark { get; set; }
        public int? PMSPeriodId { get; set; }
        public int? PMSEmp_code { get; set; }
        /// <summary>
        /// FinalApproverEmpCode and ActualApproverCode are written both to the closed WorkFlow_Log
        /// rows and to the request row when a decision is saved.
        /// </summary>
        public int FinalApproverEmpCode { get; set; }
        public int ActualApproverCode { get; set; }
        public bool IsCallfromMobile { get; set; }
        public string EmpEmail_WF { get; set; } = "";
        public string EmpMobile_WF { get; set; } = "";
        public string EmpTcode_WF { get; set; } = "";
        public string EmpName_WF { get; set; } = "";

        /// <summary>The approver's list of requests for a report type, with the employee, topic and training names.</summary>
        public void GetAdminSql(SqlDataSource ds, string reportType, string empCode, bool a4, bool a5) =>
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.Training, "TrainingRequest", "ReqNo", reportType, empCode, columns: Columns);

        /// <summary>The employee's own requests for a report type, by their latest stage (as his OT list), with the topic and training names.</summary>
        public void GetEmpSql(SqlDataSource ds, string reportType, int empCode)
        {
            // The extra filter limits the rows to the employee's own requests through the @p4
            // placeholder, which the next line binds, so the two names must match.
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.Training, "TrainingRequest", "ReqNo", reportType, empCode.ToString(), " AND TrainingRequest.Emp_code = @p4", true, Columns);
            ds.SelectParameters.Add("p4", TypeCode.Int32, empCode.ToString());
        }

        /// <summary>
        /// The subqueries give a null TopicName or TR_NAME when no topic or training row matches,
        /// including when TR_ID is null; the alias e has to be defined by the query that
        /// WorkFlowRules builds around these columns.
        /// </summary>
        const string Columns = "TrainingRequest.*, e.emp_t_code, e.emp_name AS Emp_Name, "
            + "(SELECT t.TopicName FROM TrainingTopic t WHERE t.TopicId = TrainingRequest.TopicId) AS TopicName, (SELECT m.TR_NAME FROM TrainingMast m WHERE m.TR_ID = TrainingRequest.TR_ID) AS TR_NAME";

        /// <summary>Loads the request ReqNo.</summary>
        public void FillTrainingRequest()
        {
            var t = Db.Table("SELECT * FROM TrainingRequest WHERE ReqNo = @p0", ReqNo);
            // When no row matches, every property keeps its current value.
            if (t.Rows.Count == 0) return;
            DataRow r = t.Rows[0];
            // Emp_code and ReqDt are converted without a DBNull check, so a null in either column
            // throws.
            Emp_code = Convert.ToInt32(r["Emp_code"]);
            ReqDt = Convert.ToDateTime(r["ReqDt"]);
            // A null TopicId becomes 0, the same value SaveTrainingRequest writes back as null.
            TopicId = r["TopicId"] is DBNull ? 0 : Convert.ToInt32(r["TopicId"]);
            TR_ID = r["TR_ID"] is DBNull ? (int?)null : Convert.ToInt32(r["TR_ID"]);
            Ref_Emp_code = r["Ref_Emp_code"] is DBNull ? 0 : Convert.ToInt32(r["Ref_Emp_code"]);
            // Convert.ToString gives an empty string for a DBNull column.
            Remark = Convert.ToString(r["Remark"]);
            AppStatus = Convert.ToString(r["AppStatus"]);
            IsEditable = Convert.ToString(r["IsEditable"]);
            AppRemark = Convert.ToString(r["AppRemark"]);
        }

        /// <summary>Saves the request. A new one (ReqNo 0) gets the next number and enters the training workflow at stage 1. An approver's decision (AppStatus A, R)
        /// closes the pending stage (false when none awaits); approved at a stage another stage follows, it opens that one and stays in process; finally approved,
        /// the employee is nominated for the training (TrainingTrans).</summary>
        public bool SaveTrainingRequest(bool a1, bool a2, bool a3)
        {
            var db = Db;
            int module = (int)WorkFlowRules.Modules.Training;
            // The SELECT adds pending rows (Action_ID 0) for one stage, whose number is
            // concatenated onto the end. It adds one row per WorkflowEmpinfo approver of employee
            // @p2 whose level matches that stage's rule. AvlbApproverList wraps the code in
            // commas, so approver 105 gives ",105,". A stage with no rule inserts nothing.
            const string nextStage = "INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = ";
            if (ReqNo != 0)
            {
                // Every pending row of this request is closed with action 2 when AppStatus is "A"
                // and with 3 for any other value. If none was pending, the method returns false
                // before anything else is written.
                if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p2, Feedback_Apr = @p3 WHERE App_ID = @p4 AND WorkModule_ID = @p5 AND Action_ID = 0",
                    AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, ActualApproverCode, AppRemark, ReqNo, module) == 0) return false;
                // The next stage is one past the highest logged stage: with stages 1 and 2 logged,
                // stage 3 rows are added if a rule exists for stage 3. Any inserted row turns
                // AppStatus back to "I", so the nomination below is skipped and the request stays
                // in process.
                if (AppStatus == "A" && db.Exec(nextStage + "(SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, ReqNo, Emp_code) > 0) AppStatus = "I";
                db.Exec("UPDATE TrainingRequest SET AppStatus = @p0, IsEditable = @p1, AppRemark = @p2, AppDate = @p3, FinalApproverEmpCode = @p4, ActualApproverCode = @p5 WHERE ReqNo = @p6",
                    AppStatus, IsEditable, AppRemark, DateTime.Now, FinalApproverEmpCode, ActualApproverCode, ReqNo);
                // Only a final approval with a training nominates the employee. NOT EXISTS keeps a
                // repeated approval from adding the same TR_ID and employee twice.
                if (AppStatus == "A" && TR_ID != null)
                    db.Exec("INSERT INTO TrainingTrans (TR_ID, Emp_code, TT_INVDATE) SELECT @p0, @p1, @p2 WHERE NOT EXISTS (SELECT 1 FROM TrainingTrans WHERE TR_ID = @p0 AND Emp_code = @p1)",
                        TR_ID, Emp_code, DateTime.Today);
                return true;
            }
            // The next number is the highest ReqNo plus one, or 1 when the table is empty.
            ReqNo = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(ReqNo), 0) + 1 FROM TrainingRequest"));
            // Only the date part of ReqDt is stored, ReqTime is saved as hh:mm:ss text, and a
            // TopicId of 0 is saved as null.
            db.Exec("INSERT INTO TrainingRequest (ReqNo, Emp_code, ReqDt, ReqTime, TopicId, TR_ID, Ref_Emp_code, Remark, AppStatus, IsEditable, PMSPeriodId, PMSEmp_code, IsCallfromMobile) "
                + "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)", ReqNo, Emp_code, ReqDt.Date, ReqTime.ToString(@"hh\:mm\:ss"),
                TopicId == 0 ? (object)null : TopicId, TR_ID, Ref_Emp_code, Remark, AppStatus, IsEditable, PMSPeriodId, PMSEmp_code, IsCallfromMobile);
            // Runs after the insert, so the stage 1 rows carry the ReqNo just assigned.
            db.Exec(nextStage + "1", module, ReqNo, Emp_code);
            // The training name is looked up by TR_ID, using 0 when it is null, and comes out
            // empty when no row matches. The body joins the employee's name, code, remark and
            // contact fields.
            WorkFlowRules.MailApprovers(provider, WorkFlowRules.Modules.Training, ReqNo, "Training request of " + EmpName_WF, EmpName_WF + " (" + EmpTcode_WF + ") has requested the training "
                + Convert.ToString(db.Scalar("SELECT TR_NAME FROM TrainingMast WHERE TR_ID = @p0", TR_ID ?? 0)) + ", request " + ReqNo + ".\r\nRemark: " + Remark + "\r\nContact: " + EmpEmail_WF + " " + EmpMobile_WF);
            return true;
        }
    }
}
