// Mono's ScriptManager.RegisterStartupScript registers nothing on a page without a ScriptManager (IIS's registers it with the page's ClientScript): the master gives
// such a page one, after the content's own (a page's ScriptManager is initialized before its master).
// Mono writes the form's hidden fields (__EVENTVALIDATION) at its end, IIS at its top: the </form> of a form tag that a generated page class nests in the
// server form (TrainingReq, Surveyfrm) would leave them out of the post, so its literal form tags are dropped, as run.sh drops them from the markup.
public partial class MasterPg
{
    protected override void OnInit(System.EventArgs e)
    {
        if (System.Web.UI.ScriptManager.GetCurrent(Page) == null) form1.Controls.AddAt(0, new System.Web.UI.ScriptManager { ID = "MonoScriptManager" });
        base.OnInit(e);
    }

    protected override void OnPreRender(System.EventArgs e)
    {
        base.OnPreRender(e);
        foreach (System.Web.UI.Control c in BodyContentPlaceHolder.Controls)
            if (c is System.Web.UI.LiteralControl literal) literal.Text = System.Text.RegularExpressions.Regex.Replace(literal.Text, "</?form( [^>]*)?>", "");
    }
}
