/*
 * Reads and writes travel requests, the tours they belong to, and the group, category, mode and
 * accommodation options offered for a request. SaveTravelRequest both stores a request and drives
 * the travel-request workflow in WorkFlow_Log. A new request opens stage 1. An approver's A or R
 * closes the pending stage, and an approval opens the next stage when a rule defines one, leaving
 * the request "I". Properties carry a request, a tour or an option between a Fill or Get call and
 * a Save call. Each query opens a new DBCommon on the provider taken from the session or the
 * constructor.
 */
using System;
using System.Data;
using System.Linq;
using SpineCommon;
using SpineDBCommon.Interface;
using System.Web;
using System.Web.UI.WebControls;
using SpineWorkFlow;

namespace SpineExpense
{
    /// <summary>Travel requests (TravelReq) of the signed-in company.</summary>
    public class TravelRequest
    {
        /// <summary>
        /// Taken from the session key "Provider"; with no current context or session,
        /// Convert.ToString yields "". The constructor that takes a provider overwrites it.
        /// </summary>
        readonly string provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);

        /// <summary>The approver's list of requests for a status code (I, A, R, L; any other: all).</summary>
        public void GetAdminSqlNew(SqlDataSource ds, string reportType, string empCode)
        {
            // Maps the code to the workflow status text; any other code passes an empty status.
            string status = reportType == "I" ? "In Process" : reportType == "A" ? "Approved" : reportType == "R" ? "Rejected" : reportType == "L" ? "Lapsed" : "";
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.TravelRequest, "TravelReq", "TravelReqId", status, empCode,
                columns: "TravelReq.*, e.emp_t_code, e.emp_name, (SELECT m.TravelModeName FROM TravelModeMast m WHERE m.TravelModeId = TravelReq.TravelModeId) AS TravelModeName");
        }

        /// <summary>The employee's own requests with the status code (I, A, R, L), latest first.</summary>
        public void TravelRequestList(SqlDataSource ds, int empCode, string status)
        {
            // The provider is decoded here for the data source, while Db receives it as stored.
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT TravelReqId AS TReqID, FromDate, ToDate, TravelLocation, TravelPurpose, (SELECT m.TravelModeName FROM TravelModeMast m WHERE m.TravelModeId = TravelReq.TravelModeId) AS TravelModeName "
                + "FROM TravelReq WHERE Emp_code = @p0 AND AppStatus = @p1 ORDER BY TravelReqId DESC";
            // Cleared so that rebinding the same data source doesn't add p0 and p1 twice.
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            // Compared directly with TravelReq.AppStatus, the column SaveTravelRequest writes "I",
            // "A" or "R" into.
            ds.SelectParameters.Add("p1", TypeCode.String, status);
        }

        public TravelRequest() { }

        public TravelRequest(string provider)
        {
            this.provider = provider;
        }

        /// <summary>
        /// Each access builds a new DBCommon, so the save methods keep one in a local for all their
        /// steps.
        /// </summary>
        DBCommon Db => new DBCommon(provider);

        /// <summary>
        /// Each read runs a query on the current id; an unknown id gives "".
        /// </summary>
        public string TravelType => Convert.ToString(Db.Scalar("SELECT traveltype FROM TravelTypeMaster WHERE traveltypeid = @p0", TravelTypeID));
        public string CityName => Convert.ToString(Db.Scalar("SELECT CityName FROM ExpenseCityMaster WHERE CityID = @p0", CityID));
        public string FromCityName => Convert.ToString(Db.Scalar("SELECT CityName FROM ExpenseCityMaster WHERE CityID = @p0", FromCityID));
        public DataTable GetCityMaster() => Db.Table("SELECT CityName, CityID FROM ExpenseCityMaster ORDER BY CityName");

        /// <summary>
        /// 0 marks a new request for SaveTravelRequest, which then fills in the next id.
        /// </summary>
        public int TravelReqId { get; set; }
        public int emp_code { get; set; }
        public string AppStatus { get; set; } = "";
        public DateTime FromDate { get; set; }
        public DateTime ToDate { get; set; }
        public string FromTime { get; set; } = "";
        public string ToTime { get; set; } = "";
        public string TravelLocation { get; set; } = "";
        public string TravelPurpose { get; set; } = "";
        public string IsEditable { get; set; } = "";
        public string Remark { get; set; } = "";
        public int PreferedMode { get; set; }
        public int TravelRequestGroupId { get; set; }
        public int TvlReqTravelCategoryId { get; set; }
        public int TvlReqTravelModeId { get; set; }
        public int TvlReqTravelAccoId { get; set; }
        public byte JourneyMode { get; set; }
        public int TvlReqIsAccReq { get; set; }
        public int TvlReqIsPickReq { get; set; }
        public int TvlReqIsDropReq { get; set; }
        public int TvlReqIsAdvanceReq { get; set; }
        public decimal AdvanceInRs { get; set; }
        public decimal AdvanceInForeign { get; set; }
        public string CurrType { get; set; } = "";
        public DateTime? ReportInDate { get; set; }
        public DateTime? ReportOutDate { get; set; }
        public DateTime? ODFromDate { get; set; }
        public DateTime? ODToDate { get; set; }
        public DateTime? ApproveDate { get; set; }
        public string Attachment { get; set; } = "";
        public DateTime ReqDate { get; set; }
        public DateTime ReqTime { get; set; }
        public string AdminFeedback { get; set; }
        public int ActualApproverCode { get; set; }
        public int TravelTypeID { get; set; }
        public int CityID { get; set; }
        public int FromCityID { get; set; }
        public int TourId { get; set; }
        public string ErrMsg { get; set; } = "";

        /// <summary>Loads request id (all fields; missing ones stay empty).</summary>
        public void FillTravelRequest(int id)
        {
            // An unknown id returns early and leaves every property as it was.
            var t = Db.Table("SELECT * FROM TravelReq WHERE TravelReqId = @p0", id);
            if (t.Rows.Count == 0) return;
            DataRow r = t.Rows[0];
            // These helpers turn DBNull into "", 0 or null; required dates then fall back to
            // DateTime.MinValue.
            string s(string c) => r[c] is DBNull ? "" : Convert.ToString(r[c]);
            int n(string c) => r[c] is DBNull ? 0 : Convert.ToInt32(r[c]);
            DateTime? d(string c) => r[c] is DBNull ? (DateTime?)null : Convert.ToDateTime(r[c]);
            TravelReqId = id; emp_code = n("Emp_code"); ReqDate = d("ReqDate") ?? DateTime.MinValue; ReqTime = d("ReqTime") ?? DateTime.MinValue;
            FromDate = d("FromDate") ?? DateTime.MinValue; ToDate = d("ToDate") ?? DateTime.MinValue; FromTime = s("FromTime"); ToTime = s("ToTime");
            TravelLocation = s("TravelLocation"); TravelPurpose = s("TravelPurpose"); Remark = s("Remark"); PreferedMode = n("PreferedMode");
            AppStatus = s("AppStatus"); IsEditable = s("IsEditable"); ApproveDate = d("ApproveDate"); AdminFeedback = s("AdminFeedback");
            // The property names differ from the columns here: TvlReqTravelCategoryId reads
            // TravelCategoryId, and the mode, accommodation and Is… flags follow the same pattern.
            TravelRequestGroupId = n("TravelRequestGroupId"); TvlReqTravelCategoryId = n("TravelCategoryId"); TvlReqTravelModeId = n("TravelModeId"); TvlReqTravelAccoId = n("TravelAccoId");
            JourneyMode = (byte)n("JourneyMode"); TvlReqIsAccReq = n("IsAccReq"); TvlReqIsPickReq = n("IsPickReq"); TvlReqIsDropReq = n("IsDropReq"); TvlReqIsAdvanceReq = n("IsAdvanceReq");
            AdvanceInRs = r["AdvanceInRs"] is DBNull ? 0 : Convert.ToDecimal(r["AdvanceInRs"]); AdvanceInForeign = r["AdvanceInForeign"] is DBNull ? 0 : Convert.ToDecimal(r["AdvanceInForeign"]);
            CurrType = s("CurrType"); ReportInDate = d("ReportInDate"); ReportOutDate = d("ReportOutDate"); ODFromDate = d("ODFromDate"); ODToDate = d("ODToDate");
            Attachment = s("Attachment"); ActualApproverCode = n("ActualApproverCode"); TravelTypeID = n("TravelTypeID"); CityID = n("CityID"); FromCityID = n("FromCityID"); TourId = n("TourId");
        }

        /// <summary>Saves the request. A new one (TravelReqId 0) gets the next id and enters the travel workflow at stage 1. An approver's decision
        /// (AppStatus A/R) closes the pending stage (ErrMsg when none awaits) and writes only the approval columns; an approval followed by another stage of the employee's approvers stays in process.</summary>
        public bool SaveTravelRequest(bool a1, bool a2)
        {
            // Any exception sets ErrMsg to its message and returns false; statements that already
            // ran stay as they ran.
            try
            {
                var db = Db;
                const int module = (int)WorkFlowRules.Modules.TravelRequest;
                // The decision path runs only for an existing request with AppStatus A or R; any
                // other status falls through to the full save.
                if (TravelReqId != 0 && (AppStatus == "A" || AppStatus == "R"))
                {
                    // Closes the pending (Action_ID 0) rows with 2 or 3, recording the actual
                    // approver and feedback. When none are pending, TravelReq is not touched.
                    if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code_Actual = @p1, Feedback_Apr = @p2 WHERE WorkModule_ID = @p3 AND App_ID = @p4 AND Action_ID = 0",
                        AppStatus == "A" ? 2 : 3, ActualApproverCode, AdminFeedback, module, TravelReqId) == 0)
                    {
                        ErrMsg = "The request awaits no approval.";
                        return false;
                    }
                    // On approval the next stage's rows are inserted, one per approver of emp_code
                    // at that rule's level, so emp_code must be loaded. When any row is inserted
                    // AppStatus turns to "I". Example: after stage 1 is approved with a stage-2
                    // rule, the request stays "I"; at the last stage nothing is inserted and "A"
                    // stays.
                    if (AppStatus == "A" && db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                        + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                        + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = (SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, TravelReqId, emp_code) > 0)
                        AppStatus = "I";
                    // ApproveDate is null while the request stays in process and now for a
                    // rejection or a final approval.
                    ApproveDate = AppStatus == "I" ? (DateTime?)null : DateTime.Now;
                    // Only the four decision columns are written, so the request's other fields
                    // are not overwritten.
                    return db.Exec("UPDATE TravelReq SET AppStatus = @p0, ApproveDate = @p1, AdminFeedback = @p2, ActualApproverCode = @p3 WHERE TravelReqId = @p4",
                        AppStatus, ApproveDate, AdminFeedback, ActualApproverCode, TravelReqId) > 0;
                }
                bool add = TravelReqId == 0;
                // A new id is one more than the highest, and 1 for an empty table.
                if (add) TravelReqId = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(TravelReqId), 0) + 1 FROM TravelReq"));
                // The values follow the column list position by position, with TravelReqId last:
                // 37 columns take @p0–@p36 and the id is @p37. A column added to one list must be
                // added to the other at the same place. A TourId of 0 is stored as null.
                var values = new object[] { emp_code, ReqDate, ReqTime, FromDate, FromTime, ToDate, ToTime, TravelLocation, TravelPurpose, Remark, PreferedMode, AppStatus, IsEditable, ApproveDate, AdminFeedback,
                    TravelRequestGroupId, TvlReqTravelCategoryId, TvlReqTravelModeId, TvlReqTravelAccoId, JourneyMode, TvlReqIsAccReq, TvlReqIsPickReq, TvlReqIsDropReq, TvlReqIsAdvanceReq,
                    AdvanceInRs, AdvanceInForeign, CurrType, ReportInDate, ReportOutDate, ODFromDate, ODToDate, Attachment, ActualApproverCode, TravelTypeID, CityID, FromCityID, TourId == 0 ? (object)null : TourId, TravelReqId };
                // The names are split and trimmed so each can be paired with its index.
                var cols = ("Emp_code, ReqDate, ReqTime, FromDate, FromTime, ToDate, ToTime, TravelLocation, TravelPurpose, Remark, PreferedMode, AppStatus, IsEditable, ApproveDate, AdminFeedback, "
                    + "TravelRequestGroupId, TravelCategoryId, TravelModeId, TravelAccoId, JourneyMode, IsAccReq, IsPickReq, IsDropReq, IsAdvanceReq, AdvanceInRs, AdvanceInForeign, CurrType, "
                    + "ReportInDate, ReportOutDate, ODFromDate, ODToDate, Attachment, ActualApproverCode, TravelTypeID, CityID, FromCityID, TourId").Split(',').Select(c => c.Trim()).ToArray();
                // An insert names the columns plus TravelReqId; an update sets every column and
                // finds the row by @p37, which is cols.Length.
                if (add)
                {
                    db.Exec("INSERT INTO TravelReq (" + string.Join(", ", cols) + ", TravelReqId) VALUES (" + string.Join(", ", values.Select((v, i) => "@p" + i)) + ")", values);
                    // Stage 1 is opened for the employee's approvers at that rule's level;
                    // AppStatus itself is stored as the caller set it.
                    db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, ',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code "
                        + "FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 WHERE r.WorkModule_ID = @p0 AND r.w_Stage = 1", module, TravelReqId, emp_code);
                }
                else db.Exec("UPDATE TravelReq SET " + string.Join(", ", cols.Select((c, i) => c + " = @p" + i)) + " WHERE TravelReqId = @p" + cols.Length, values);
                return true;
            }
            catch (Exception ex)
            {
                ErrMsg = ex.Message;
                return false;
            }
        }

        /// <summary>The employee's travel request group ("0": none).</summary>
        public string getEmpTravelRequestGroupID(int emp) => Convert.ToString(Db.Scalar("SELECT TravelRequestGroupId FROM EmpTravelReqGroup WHERE emp_code = @p0", emp) ?? "0");

        /// <summary>
        /// Option flags of the group, loaded by FillTravelRequestGroupMastDetails.
        /// </summary>
        public string TravelRequestGroupName { get; set; } = "";
        public int TvlReqGrpMastIsAccReq { get; set; }
        public int TvlReqGrpMastIsPickReq { get; set; }
        public int TvlReqGrpMastIsDropReq { get; set; }
        public int TvlReqGrpMastIsAdvanceReq { get; set; }
        public int TvlReqGrpMastIsAdvInForeign { get; set; }
        public int TvlReqGrpMastIsODMarkReq { get; set; }

        /// <summary>Loads the options of group TravelRequestGroupId.</summary>
        public void FillTravelRequestGroupMastDetails()
        {
            // Reads the group named by TravelRequestGroupId, which must be set first; an unknown
            // group leaves the fields unchanged.
            var t = Db.Table("SELECT * FROM TravelReqGroupMast WHERE TravelRequestGroupId = @p0", TravelRequestGroupId);
            if (t.Rows.Count == 0) return;
            DataRow r = t.Rows[0];
            TravelRequestGroupName = Convert.ToString(r["GroupName"]);
            TvlReqGrpMastIsAccReq = Convert.ToInt32(r["IsAccReq"]); TvlReqGrpMastIsPickReq = Convert.ToInt32(r["IsPickReq"]); TvlReqGrpMastIsDropReq = Convert.ToInt32(r["IsDropReq"]);
            TvlReqGrpMastIsAdvanceReq = Convert.ToInt32(r["IsAdvanceReq"]); TvlReqGrpMastIsAdvInForeign = Convert.ToInt32(r["IsAdvInForeign"]); TvlReqGrpMastIsODMarkReq = Convert.ToInt32(r["IsODMarkReq"]);
        }

        /// <summary>The categories of a group.</summary>
        public DataTable GetEmpTravelCategories(int group) => Db.Table("SELECT c.TravelCategoryId, c.TravelCategoryName FROM TravelCategoryMast c "
            + "INNER JOIN TravelReqGroupCategory g ON g.TravelCategoryId = c.TravelCategoryId WHERE g.TravelRequestGroupId = @p0 ORDER BY c.TravelCategoryName", group);

        /// <summary>The modes of a category of the group.</summary>
        public DataTable GetEmpTravelMode(int group, int category) => Db.Table("SELECT m.TravelModeId, m.TravelModeName FROM TravelModeMast m "
            + "INNER JOIN TravelReqGroupCategory g ON g.TravelCategoryId = m.TravelCategoryId AND g.TravelRequestGroupId = @p0 WHERE m.TravelCategoryId = @p1 ORDER BY m.TravelModeName", group, category);

        /// <summary>The accommodation of a category of the group.</summary>
        public DataTable GetEmpTravelAccomodation(int group, int category) => Db.Table("SELECT a.TravelAccoId, a.TravelAccoName FROM TravelAccoMast a "
            + "INNER JOIN TravelReqGroupCategory g ON g.TravelCategoryId = a.TravelCategoryId AND g.TravelRequestGroupId = @p0 WHERE a.TravelCategoryId = @p1 ORDER BY a.TravelAccoName", group, category);

        /// <summary>
        /// Ids and names of the selected category, mode and accommodation; each Fill method loads
        /// the name for the id already set.
        /// </summary>
        public int TravelCategoryId { get; set; }
        public string TravelCategoryName { get; set; } = "";
        public int TravelModeId { get; set; }
        public string TravelModeName { get; set; } = "";
        public int TravelAccoId { get; set; }
        public string TravelAccoName { get; set; } = "";

        /// <summary>
        /// An unknown id gives an empty name; the same holds for the two methods below.
        /// </summary>
        public void FillTravelCategoryDetails() => TravelCategoryName = Convert.ToString(Db.Scalar("SELECT TravelCategoryName FROM TravelCategoryMast WHERE TravelCategoryId = @p0", TravelCategoryId));

        public void FillTravelModeMastDetails() => TravelModeName = Convert.ToString(Db.Scalar("SELECT TravelModeName FROM TravelModeMast WHERE TravelModeId = @p0", TravelModeId));

        public void FillTravelAccoMastDetails() => TravelAccoName = Convert.ToString(Db.Scalar("SELECT TravelAccoName FROM TravelAccoMast WHERE TravelAccoId = @p0", TravelAccoId));

        /// <summary>Clears the request's attachment.</summary>
        public bool DeleteTravelRequestAttachment(int id) => Db.Exec("UPDATE TravelReq SET Attachment = '' WHERE TravelReqId = @p0", id) > 0;

        /// <summary>False, with the reason, when the journey does not lie within the employee's tour.</summary>
        public bool ValidateTravelreqMode(int reqId, int tourId, int emp, DateTime from, DateTime to, bool noToTime, ref string errMsg)
        {
            // The tour must belong to the employee. Example: with a tour from the 1st to the 10th,
            // a journey from the 9th to the 11th ends late and gets the period message.
            var t = Db.Table("SELECT FromDt, ToDt FROM TourMaster WHERE TourId = @p0 AND emp_code = @p1", tourId, emp);
            if (t.Rows.Count == 0) errMsg = "* Tour not found.";
            else if (from.Date < Convert.ToDateTime(t.Rows[0]["FromDt"]).Date || to.Date > Convert.ToDateTime(t.Rows[0]["ToDt"]).Date)
                errMsg = "* Journey dates should be within the tour period (" + GlobalFunctions.FormatDate(Convert.ToDateTime(t.Rows[0]["FromDt"]), 6) + " To " + GlobalFunctions.FormatDate(Convert.ToDateTime(t.Rows[0]["ToDt"]), 6) + ").";
            else return true;
            // Reached from either message branch; only dates inside the tour return true.
            return false;
        }

        /// <summary>
        /// The tour being saved or loaded, used by SaveTourMaster and GetTourMasterDetails.
        /// </summary>
        public int Tour_emp_code { get; set; }
        public string TourCode { get; set; } = "";
        public DateTime Tour_FromDate { get; set; }
        public DateTime Tour_Todate { get; set; }
        public string TourRemark { get; set; } = "";
        public byte IsCompleted { get; set; }

        /// <summary>Whether another tour of the employee overlaps the period.</summary>
        public bool CheckTourMasterEnrtyExit(int emp, int tourId, DateTime from, DateTime to) => Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM TourMaster "
            + "WHERE emp_code = @p0 AND TourId <> @p1 AND FromDt <= @p3 AND ToDt >= @p2", emp, tourId, from.Date, to.Date)) > 0;

        /// <summary>The code of the next tour (TC and its number).</summary>
        public string GetMaxTourCode() => "TC" + Convert.ToInt32(Db.Scalar("SELECT ISNULL(MAX(TourId), 0) + 1 FROM TourMaster")).ToString("0000");

        /// <summary>Adds (TourId 0) or updates the tour.</summary>
        public bool SaveTourMaster()
        {
            var db = Db;
            // A new tour takes MAX(TourId)+1, the same number GetMaxTourCode formats into its
            // code: with highest 41, the id is 42 and the code "TC0042". The two agree only while
            // no tour is added between the calls. An existing tour is deleted and inserted again
            // under the same id.
            if (TourId == 0) TourId = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(TourId), 0) + 1 FROM TourMaster"));
            else db.Exec("DELETE FROM TourMaster WHERE TourId = @p0", TourId);
            // True when the insert adds a row.
            return db.Exec("INSERT INTO TourMaster (TourId, emp_code, TourCode, FromDt, ToDt, Remark, IsCompleted) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                TourId, Tour_emp_code, TourCode, Tour_FromDate, Tour_Todate, TourRemark, IsCompleted) > 0;
        }

        /// <summary>Deletes the tour; false when a travel request refers to it.</summary>
        public bool DeleteTourMaster(int tourId)
        {
            // A tour referred to by any travel request is kept, and false is returned.
            if (Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM TravelReq WHERE TourId = @p0", tourId)) > 0) return false;
            return Db.Exec("DELETE FROM TourMaster WHERE TourId = @p0", tourId) > 0;
        }

        /// <summary>Binds the employee's tours, latest first.</summary>
        public void GetTourMasterList(ref SqlDataSource ds, string emp)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT TourId, TourCode, FromDt, ToDt, IsCompleted FROM TourMaster WHERE emp_code = @p0 ORDER BY FromDt DESC";
            ds.SelectParameters.Clear();
            // The employee code arrives as text and is typed as Int32 for the query.
            ds.SelectParameters.Add("p0", TypeCode.Int32, emp);
        }

        /// <summary>Loads the tour; isUsed tells whether a travel request refers to it.</summary>
        public void GetTourMasterDetails(int tourId, ref bool isUsed)
        {
            var t = Db.Table("SELECT * FROM TourMaster WHERE TourId = @p0", tourId);
            // An unknown tour leaves the properties unchanged.
            if (t.Rows.Count > 0)
            {
                DataRow r = t.Rows[0];
                TourId = tourId; Tour_emp_code = Convert.ToInt32(r["emp_code"]); TourCode = Convert.ToString(r["TourCode"]);
                Tour_FromDate = Convert.ToDateTime(r["FromDt"]); Tour_Todate = Convert.ToDateTime(r["ToDt"]); TourRemark = Convert.ToString(r["Remark"]); IsCompleted = Convert.ToByte(r["IsCompleted"]);
            }
            // isUsed is computed even when the tour doesn't exist, and is then false unless a
            // request still carries that TourId.
            isUsed = Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM TravelReq WHERE TourId = @p0", tourId)) > 0;
        }
    }
}
