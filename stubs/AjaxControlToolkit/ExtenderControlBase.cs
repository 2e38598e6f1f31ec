// Stand-in for AjaxControlToolkit (not served by NuGet here): base of the extenders; registers the client script.
using System.IO;
using System.Web.UI;

namespace AjaxControlToolkit
{
    public abstract class ExtenderControlBase : Control
    {
        static string script;

        public string TargetControlID { get; set; }
        public bool Enabled { get; set; } = true;

        // Finds a control by ID in this control's naming container or the ones above it.
        protected Control Find(string id)
        {
            for (Control c = NamingContainer; c != null; c = c.NamingContainer)
            {
                Control f = c.FindControl(id);
                if (f != null) return f;
            }
            return null;
        }

        protected static string Js(string s) => System.Web.HttpUtility.JavaScriptStringEncode(s ?? "", true);

        // Client call that attaches the behaviour, or null when there is nothing to attach.
        protected abstract string ClientCall();

        protected override void OnPreRender(System.EventArgs e)
        {
            base.OnPreRender(e);
            string call = Enabled && Visible ? ClientCall() : null;
            if (call == null) return;
            if (script == null)
                using (var r = new StreamReader(typeof(ExtenderControlBase).Assembly.GetManifestResourceStream("AjaxControlToolkit.Toolkit.js")))
                    script = r.ReadToEnd();
            // Mono's ScriptManager registers nothing when the page has none.
            if (ScriptManager.GetCurrent(Page) == null)
            {
                Page.ClientScript.RegisterClientScriptBlock(typeof(ExtenderControlBase), "AjaxControlToolkit", script, true);
                Page.ClientScript.RegisterStartupScript(typeof(ExtenderControlBase), ClientID, call, true);
                return;
            }
            ScriptManager.RegisterClientScriptBlock(this, typeof(ExtenderControlBase), "AjaxControlToolkit", script, true);
            ScriptManager.RegisterStartupScript(this, typeof(ExtenderControlBase), ClientID, call, true);
        }
    }
}
