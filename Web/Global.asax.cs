namespace ASP
{
    /// <summary>The program's application class, named by the generated page classes' ApplicationInstance.</summary>
    public class global_asax : System.Web.HttpApplication
    {
    }
}
