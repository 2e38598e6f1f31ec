// The other half of SpnStarService.AttenTypeFilter (061 SpnStarService.6.cs): the criteria it compares against.
public partial class SpnStarService
{
    private sealed partial class AttenTypeFilter
    {
        public AttenTypeCriteria Criteria;
    }

    private sealed class AttenTypeCriteria
    {
        public string col1;
    }
}
