using System;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>The self-service data filter (from which period lists start) and the page statistics.</summary>
    public class ESSDataFilter
    {
        readonly string provider;
        static int leaveMnthYear;

        public ESSDataFilter(string provider)
        {
            this.provider = provider;
        }

        /// <summary>Loads the company's data filter (read by LeaveMnthYear).</summary>
        public static void GetDataFilter(string provider)
        {
            if (string.IsNullOrEmpty(provider)) return;
            leaveMnthYear = Convert.ToInt32(new DBCommon(provider).Scalar("SELECT LeaveMnthYear FROM ESSDataFilter") ?? 0);
        }

        /// <summary>The first leave period shown (yyyyMM), 0 for no limit.</summary>
        public static int LeaveMnthYear() => leaveMnthYear;

        public void SaveWebStats(int empCode, string pageName, string action, string remark, bool isLogin)
        {
            new DBCommon(provider).Exec("INSERT INTO WebStats (emp_code, PageName, ActionName, Remark, StatDate) VALUES (@p0, @p1, @p2, @p3, @p4)", empCode, pageName, action, remark, DateTime.Now);
        }
    }
}
