/*
 * Returns open vacancies (IsOpen = 1) from VacancyMast as a DataSet on the given provider, sorted
 * by location and, within one location, newest posting first.
 */
using System.Data;
using SpineDBCommon.Interface;

namespace SpineRecruitment
{
    /// <summary>The company's open vacancies.</summary>
    public static class VacancyMaster
    {
        /// <summary>Open vacancies by location.</summary>
        public static DataSet FillVacancylist(string provider, string a2, bool a3) => new DBCommon(provider).Table(
            "SELECT Location, DesigName, NoPost, DatePosted, JobDept, ReqExpYears, ReqExpMonth, ExpYear FROM VacancyMast WHERE IsOpen = 1 ORDER BY Location, DatePosted DESC").DataSet;

        /// <summary>
        /// This overload takes a string third argument and passes false to the bool overload.
        /// </summary>
        public static DataSet FillVacancylist(string provider, string a2, string a3) => FillVacancylist(provider, a2, false);
    }
}
