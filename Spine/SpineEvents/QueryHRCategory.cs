using System.Data;
using System.Web.UI.WebControls;
using SpineDBCommon.Interface;

namespace SpineEvents
{
    /// <summary>Query desk categories (QueHRCategory) and sub-categories (QueryHRSubCategory).</summary>
    public class QueryHRCategory
    {
        /// <summary>The categories, by name (arguments: category id and status filters, 0 for all).</summary>
        public DataSet QueryHRCategoryList(int categoryId, int status) =>
            query.Db.Table("SELECT QueHRCategoryId, QueHRCategoryName FROM QueHRCategory WHERE (@p0 = 0 OR QueHRCategoryId = @p0) ORDER BY QueHRCategoryName", categoryId).DataSet;

        /// <summary>Points a data source at the sub-categories, with the caller's extra WHERE condition.</summary>
        public void GetQueryHRSubCategoryList(ref SqlDataSource ds, string extraWhere)
        {
            query.Bind(ds);
            ds.SelectCommand = "SELECT QueryHRSubCategoryId, QueryHRSubCategoryName FROM QueryHRSubCategory WHERE 1=1" + extraWhere + " ORDER BY QueryHRSubCategoryName";
        }

        readonly EmpQuery query = new EmpQuery(System.Convert.ToString(System.Web.HttpContext.Current?.Session?["Provider"]));
    }
}
