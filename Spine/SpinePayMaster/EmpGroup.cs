using System;
using System.Web.UI.WebControls;
using SpineCommon;

namespace SpinePayMaster
{
    /// <summary>The employee groups and their sub groups (EmpSubGroup).</summary>
    public class EmpGroup
    {
        readonly string provider;

        public EmpGroup(string provider)
        {
            this.provider = provider;
        }

        /// <summary>Binds the sub groups (SubGroupName) of a group to the data source.</summary>
        public void FillEmpSubGroup(ref SqlDataSource ds, string groupId)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT SubGroupName FROM EmpSubGroup WHERE GroupId = @p0 ORDER BY SubGroupName";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, groupId);
        }
    }
}
