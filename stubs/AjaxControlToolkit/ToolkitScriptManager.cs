// Stand-in for AjaxControlToolkit (not served by NuGet here): the toolkit's script manager, ASP.NET's own (candidate master).
namespace AjaxControlToolkit
{
    public class ToolkitScriptManager : System.Web.UI.ScriptManager { }
}
