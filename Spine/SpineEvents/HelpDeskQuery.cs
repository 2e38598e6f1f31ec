namespace SpineEvents
{
    /// <summary>The help desk's query (the query desk page only declares a field of it).</summary>
    public class HelpDeskQuery { }
}
