/*
 * Accepts a data row when either of its two UserAttenType columns, compared as strings, equals
 * Criteria.col1.
 */
using System;
using System.Data;

public partial class SpnStarService : System.Web.Services.WebService
{
    private sealed partial class AttenTypeFilter
    {
        public bool MatchesAttenType(DataRow row)
        {
            return Convert.ToString(row["UserAttenType1"]) == Criteria.col1
                || Convert.ToString(row["UserAttenType2"]) == Criteria.col1;
        }
    }
}
