using System;
using SpineUtility.DAL;

namespace SpineSetup.DAL
{
    public class DataSetup
    {
        /// <summary>The database server's date and time.</summary>
        public DateTime SysDateTime() => Convert.ToDateTime(DBHelper.GetRecord("SELECT GETDATE()").Tables[0].Rows[0][0]);
    }
}
