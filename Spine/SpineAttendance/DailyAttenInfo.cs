using System;
using System.Data;
using SpineDBCommon.Interface;

namespace SpineAttendance
{
    /// <summary>Shifts, fences (FenceMaster: the corners' latitudes X and longitudes Y) and time zones for the mobile clock in/out.</summary>
    public class DailyAttenInfo
    {
        readonly string provider;

        public DailyAttenInfo(string provider)
        {
            this.provider = provider;
        }

        DataSet Set(string sql, params object[] values) => new DBCommon(provider).Table(sql, values).DataSet;

        /// <summary>The employee's shift on the day (NShiftId).</summary>
        public DataSet GetShiftDetails(int empCode, DateTime date) =>
            Set("SELECT TOP 1 ShiftId AS NShiftId FROM EmpShift WHERE emp_code = @p0 AND FromDate <= @p1 ORDER BY FromDate DESC", empCode, date.Date);

        /// <summary>The approved fences to clock in at: the shift's (shiftId), the employee's own (empCode), or all (both 0).</summary>
        public DataSet GetFenceDetailsForMobile(int shiftId, int empCode) =>
            Set("SELECT FenceName, FenceID FROM FenceMaster WHERE ReqStatus = 2 AND (@p0 = 0 OR FenceID IN (SELECT FenceID FROM ShiftFence WHERE ShiftId = @p0)) "
                + "AND (@p1 = 0 OR emp_code = @p1) ORDER BY FenceName", shiftId, empCode);

        public DataSet GetTimeZoneFormatDetails() => Set("SELECT Id, TimeZoneDisplay, TimeZoneUserDisplay FROM TimeZoneFormat ORDER BY Id");

        public DataSet GetShiftFenceDetails(int shiftId) => Set("SELECT FenceID FROM ShiftFence WHERE ShiftId = @p0", shiftId);

        public DataSet GetFenceAreaDetails(int fenceId) => Set("SELECT SWY, SEY, NWY, NEY, SWX, NWX, SEX, NEX FROM FenceMaster WHERE FenceID = @p0", fenceId);
        // A fence request (FenceMaster).
        public int fenceID { get; set; }
        public string fenceName { get; set; } = "";
        public double NEX { get; set; } public double NEY { get; set; } public double NWX { get; set; } public double NWY { get; set; }
        public double SEX { get; set; } public double SEY { get; set; } public double SWX { get; set; } public double SWY { get; set; }
        public int emp_code { get; set; }
        public DateTime FenceCreatedDate { get; set; }
        public int FenceReqStatus { get; set; }

        /// <summary>Binds the fences, newest first, to the data source.</summary>
        public void getFenceMasteDetails(ref System.Web.UI.WebControls.SqlDataSource ds, bool a2)
        {
            ds.ConnectionString = SpineCommon.GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT FenceID, FenceName, NWX, NWY, NEX, NEY, SWX, SWY, SEX, SEY, emp_code, ReqStatus FROM FenceMaster ORDER BY FenceID DESC";
        }

        public bool checkFencemasterExists(string name) => Convert.ToInt32(new DBCommon(provider).Scalar("SELECT COUNT(*) FROM FenceMaster WHERE FenceName = @p0", name)) > 0;

        /// <summary>Saves the fence: a new one (fenceID 0) gets the next number.</summary>
        public bool SaveFenceMasterForMobile(bool a1)
        {
            var db = new DBCommon(provider);
            if (fenceID != 0)
                return db.Exec("UPDATE FenceMaster SET FenceName = @p0, NWX = @p1, NWY = @p2, NEX = @p3, NEY = @p4, SWX = @p5, SWY = @p6, SEX = @p7, SEY = @p8 WHERE FenceID = @p9",
                    fenceName, NWX, NWY, NEX, NEY, SWX, SWY, SEX, SEY, fenceID) > 0;
            fenceID = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(FenceID), 0) + 1 FROM FenceMaster"));
            return db.Exec("INSERT INTO FenceMaster VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                fenceID, fenceName, NWX, NWY, NEX, NEY, SWX, SWY, SEX, SEY, emp_code, FenceReqStatus, FenceCreatedDate) > 0;
        }

        /// <summary>Whether a shift or a clock mark uses the fence.</summary>
        public bool CheckFenceInUse(int id) => Convert.ToInt32(new DBCommon(provider).Scalar(
            "SELECT (SELECT COUNT(*) FROM ShiftFence WHERE FenceID = @p0) + (SELECT COUNT(*) FROM LocationStatusList WHERE FenceId = @p0)", id)) > 0;

        /// <summary>Deletes the employee's (emp_code) in-process fence.</summary>
        public bool DeleteFence(int id, bool a2) => new DBCommon(provider).Exec("DELETE FROM FenceMaster WHERE FenceID = @p0 AND emp_code = @p1 AND ReqStatus = 1", id, emp_code) > 0;

        public DataTable getFenceDetails(string id) => new DBCommon(provider).Table("SELECT * FROM FenceMaster WHERE FenceID = @p0", Convert.ToInt32(id));
    }
}
