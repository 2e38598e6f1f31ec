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
            if (call != null) Register(this, call);
        }

        // Registers the toolkit's client script once and the control's call at start-up.
        internal static void Register(Control control, string call)
        {
            if (script == null)
                using (var r = new StreamReader(typeof(ExtenderControlBase).Assembly.GetManifestResourceStream("AjaxControlToolkit.Toolkit.js")))
                    script = r.ReadToEnd();
            // Mono's ScriptManager registers nothing when the page has none.
            if (ScriptManager.GetCurrent(control.Page) == null)
            {
                control.Page.ClientScript.RegisterClientScriptBlock(typeof(ExtenderControlBase), "AjaxControlToolkit", script, true);
                control.Page.ClientScript.RegisterStartupScript(typeof(ExtenderControlBase), control.ClientID, call, true);
                return;
            }
            ScriptManager.RegisterClientScriptBlock(control, typeof(ExtenderControlBase), "AjaxControlToolkit", script, true);
            ScriptManager.RegisterStartupScript(control, typeof(ExtenderControlBase), control.ClientID, call, true);
        }
    }
}
