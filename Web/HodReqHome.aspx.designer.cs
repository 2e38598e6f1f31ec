public partial class HodReqHome
{
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.Label lblRecApp;
    protected global::System.Web.UI.HtmlControls.HtmlAnchor navRecent;
    protected global::System.Web.UI.WebControls.Label lblApprApp;
    protected global::System.Web.UI.HtmlControls.HtmlAnchor navApproved;
    protected global::System.Web.UI.WebControls.Label lblRejApp;
    protected global::System.Web.UI.HtmlControls.HtmlAnchor navRejected;
    protected global::System.Web.UI.WebControls.Label lblLapApp;
    protected global::System.Web.UI.HtmlControls.HtmlAnchor navLapsed;
    protected global::System.Web.UI.WebControls.Label lblExtraLink;
    protected global::System.Web.UI.HtmlControls.HtmlAnchor navExtra;
    protected global::System.Web.UI.WebControls.Panel pnlExtra;
    protected global::System.Web.UI.WebControls.Label lblMsg;
    protected global::System.Web.UI.WebControls.HiddenField hdnRecentCount;
    protected global::System.Web.UI.WebControls.HiddenField hdnApprovedCount;
    protected global::System.Web.UI.WebControls.HiddenField hdnRejectedCount;
    protected global::System.Web.UI.WebControls.HiddenField hdnLapsedCount;
    protected global::System.Web.UI.WebControls.HiddenField hdnExtraCount;
    protected global::System.Web.UI.WebControls.HiddenField hdnCallFrom;
    protected global::System.Web.UI.WebControls.HiddenField hdnForModule;
}
