using System;
using System.Data;
using System.Linq;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>Home page rewards and recognition (RewardMast, RewardEmp): new joinees (type 1) and achievers (type 2).</summary>
    public class ThoughtDef
    {
        readonly string provider;

        public ThoughtDef(string provider)
        {
            this.provider = provider;
        }

        DBCommon Db => new DBCommon(provider);

        public string Title { get; set; } = "";
        public string Description { get; set; } = "";

        /// <summary>The active rewarded employees of a type, of one reward (id) or of all (0).</summary>
        public DataSet GetNewJoinee_RewardsList(int type, bool a2, bool a3, int empCode, int id) => Db.Table(
            "SELECT e.photo, e.emp_name AS Name, e.designame AS Designation, r.HideDesignation AS [Hide Designation], e.dept AS Dept, r.Hidedept, r.IsActive, "
            + "r.CustomTitle AS [Custom Title], r.CustomDescription AS [Custom Description], r.Achievement FROM RewardEmp r INNER JOIN RewardMast m ON m.id = r.id "
            + "INNER JOIN empinfo e ON e.emp_code = r.emp_code WHERE m.RewardType = @p0 AND (@p1 = 0 OR r.id = @p1) AND r.IsActive = '1'", type, id).DataSet;

        /// <summary>Reads the title and description of the first reward of a type (id 0) or of one reward.</summary>
        public void GetNewJoinee_RewardDetails(int type, int id)
        {
            var r = Db.Table("SELECT Title, Descp FROM RewardMast WHERE RewardType = @p0 AND (@p1 = 0 OR id = @p1) ORDER BY id", type, id).Rows.Cast<DataRow>().FirstOrDefault();
            Title = r == null ? "" : Convert.ToString(r["Title"]);
            Description = r == null ? "" : Convert.ToString(r["Descp"]);
        }

        /// <summary>The rewards of a type (active ones only when asked), latest first.</summary>
        public DataSet GetNewJoinee_RewardDetailsNew(int type, bool activeOnly) => Db.Table(
            "SELECT id, Title, Descp, StartDate FROM RewardMast WHERE RewardType = @p0 AND (@p1 = 0 OR IsActive = 1) ORDER BY StartDate DESC", type, activeOnly ? 1 : 0).DataSet;
    }
}
