using System;
using System.Data;
using System.Linq;
using System.Web;
using SpineDBCommon.Interface;

namespace SpineWorkFlow
{
    /// <summary>An approval link sent by e-mail: the application, its module, the approver, and whether it is closed.</summary>
    public class EmailApproveLog
    {
        public int AppId { get; set; }
        public int WorkModule_id { get; set; }
        public int AprEmp_code { get; set; }
        public int IsClosed { get; set; }

        /// <summary>Reads the link of the id on the session's company database.</summary>
        public bool CallFillEmailApproveLog(string id)
        {
            var r = new DBCommon(Convert.ToString(HttpContext.Current.Session["Provider"]))
                .Table("SELECT AppId, WorkModule_id, AprEmp_code, IsClosed FROM EmailApproveLog WHERE Id = @p0", (int)Microsoft.VisualBasic.Conversion.Val(id)).Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return false;
            AppId = Convert.ToInt32(r["AppId"]);
            WorkModule_id = Convert.ToInt32(r["WorkModule_id"]);
            AprEmp_code = Convert.ToInt32(r["AprEmp_code"]);
            IsClosed = Convert.ToInt32(r["IsClosed"]);
            return true;
        }
    }
}
