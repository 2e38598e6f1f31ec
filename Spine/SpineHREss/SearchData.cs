using System;
using System.Web.UI.WebControls;
using SpineCommon;

namespace SpineHREss
{
    /// <summary>Look-up lists bound to data sources.</summary>
    public class SearchData
    {
        /// <summary>The leave periods (year1, year2 as yyyyMM) of the employee's leave calendar (his grade's Leave_Info.CalNo); rows gets their count.</summary>
        public static void LeaveStatusPeriod(ref int rows, ref SqlDataSource ds, int empCode, string provider)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT p.year1, p.year2 FROM LeavePeriod p INNER JOIN Leave_Info i ON i.CalNo = p.CalNo INNER JOIN empinfo e ON e.gr_code = i.gr_code WHERE e.emp_code = @p0 ORDER BY p.year1";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            rows = ((System.Data.DataView)ds.Select(System.Web.UI.DataSourceSelectArguments.Empty)).Count;
        }

        /// <summary>The employee's tours (Tour Code, From Date, To Date, TourId): open ones for a new request, all for "MobCall" (viewing one); rows gets their count.</summary>
        public static void ShowTourMode(ref int rows, ref SqlDataSource ds, int empCode, string provider, bool a5, string callFrom)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT TourCode AS [Tour Code], FromDt AS [From Date], ToDt AS [To Date], TourId FROM TourMaster WHERE emp_code = @p0 AND (@p1 = 1 OR IsCompleted = 0) ORDER BY FromDt";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p1", TypeCode.Int32, callFrom == "MobCall" ? "1" : "0");
            rows = ((System.Data.DataView)ds.Select(System.Web.UI.DataSourceSelectArguments.Empty)).Count;
        }
        /// <summary>The training topics (TopicName, TopicId).</summary>
        public static void TrainingTopicsList(ref int rows, ref SqlDataSource ds, string provider)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT TopicName, TopicId FROM TrainingTopic ORDER BY TopicName";
        }

        /// <summary>The trainings (TrainingName, tr_id) of a status and topic; for a request ("TrainingReq"), without those the employee has a request in process or approved for.</summary>
        public static void TrainingMastList(ref int rows, ref SqlDataSource ds, string provider, string status, string topicId, bool a6, bool a7, string callFrom, int empCode)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT m.TR_NAME AS TrainingName, m.TR_ID AS tr_id FROM TrainingMast m WHERE m.Status = @p0 AND m.TopicId = @p1 AND (@p2 = 0 OR NOT EXISTS "
                + "(SELECT 1 FROM TrainingRequest r WHERE r.TR_ID = m.TR_ID AND r.Emp_code = @p3 AND r.AppStatus IN ('I', 'A'))) ORDER BY m.TR_NAME";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, status);
            ds.SelectParameters.Add("p1", TypeCode.Int32, topicId);
            ds.SelectParameters.Add("p2", TypeCode.Int32, callFrom == "TrainingReq" ? "1" : "0");
            ds.SelectParameters.Add("p3", TypeCode.Int32, empCode.ToString());
        }

        /// <summary>The employees (Code, Employee_Name, Employee_Code) whose approver in the module's workflow is empCode; rows gets their count.</summary>
        public static void HODEmployeeList(ref int rows, ref SqlDataSource ds, string a3, string moduleId, string empCode, string provider, string a7)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT DISTINCT e.emp_code AS Code, e.emp_name AS Employee_Name, e.emp_t_code AS Employee_Code FROM empinfo e INNER JOIN WorkflowEmpinfo we ON we.emp_code = e.emp_code "
                + "INNER JOIN WorkFlow_Rule r ON r.Apr_level_Id = we.apr_level_id AND r.WorkModule_ID = @p0 WHERE we.Apr_Emp_Code = @p1 ORDER BY e.emp_name";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, moduleId);
            ds.SelectParameters.Add("p1", TypeCode.Int32, empCode);
        }

        /// <summary>The employees (Code, Employee_Name, Employee_Code) within the caller's filter text; rows gets their count.</summary>
        public static void EmployeeMaster(ref int rows, ref SqlDataSource ds, string where, string provider, string a5)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT empinfo.emp_code AS Code, empinfo.emp_name AS Employee_Name, empinfo.emp_t_code AS Employee_Code FROM empinfo WHERE 1 = 1" + where + " ORDER BY empinfo.emp_name";
        }

        /// <summary>The employee's approved travel requests (RequestID, Purpose, FromCity, ToCity) not yet on an expense voucher.</summary>
        public static void TravelRequest(ref int rows, ref SqlDataSource ds, int empCode, string a4, string provider, int claimType)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT r.TravelReqId AS RequestID, r.TravelPurpose AS Purpose, f.CityName AS FromCity, c.CityName AS ToCity FROM TravelReq r LEFT JOIN ExpenseCityMaster f ON f.CityID = r.FromCityID "
                + "LEFT JOIN ExpenseCityMaster c ON c.CityID = r.CityID WHERE r.Emp_code = @p0 AND r.AppStatus = 'A' AND NOT EXISTS (SELECT 1 FROM TravelExpenseMast m WHERE m.TravelReqId = r.TravelReqId) ORDER BY r.FromDate DESC";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
        }

        /// <summary>The travel types (TravelType, TravelTypeID).</summary>
        public static void ShowTravelType(ref int rows, ref SqlDataSource ds, string provider, string empCode)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT traveltype AS TravelType, traveltypeid AS TravelTypeID FROM TravelTypeMaster ORDER BY traveltype";
        }
    }
}
