// Mono's ScriptManager.RegisterStartupScript registers nothing on a page without a ScriptManager (IIS's registers it with the page's ClientScript): the master gives
// such a page one, after the content's own (a page's ScriptManager is initialized before its master).
public partial class MasterPg
{
    protected override void OnInit(System.EventArgs e)
    {
        if (System.Web.UI.ScriptManager.GetCurrent(Page) == null) form1.Controls.AddAt(0, new System.Web.UI.ScriptManager { ID = "MonoScriptManager" });
        base.OnInit(e);
    }
}
