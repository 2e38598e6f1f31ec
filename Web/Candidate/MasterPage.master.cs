using System;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

/// <summary>The candidate portal's master (~/Candidate/MasterPage.master); its code-behind was not shipped: the controls its generated class builds.</summary>
public class MasterPage : System.Web.UI.MasterPage
{
    protected ContentPlaceHolder head, ContentPlaceHolder1;
    protected HtmlHead Head1;
    protected HtmlForm form1;
    protected HiddenField hdnIsPostBack, hdnSessTime, hdnDomain, hdnVacancyCode, hdnEmailAddress, ShomenuSlide;
    protected AjaxControlToolkit.ToolkitScriptManager ScriptManager1;
    protected Panel Panel1;
    protected UpdatePanel UpdatePanel2;
    protected HtmlGenericControl VacancyCode;
    protected Literal LitMenusNew;
    protected Label lblMasterName1;

    /// <summary>A partial postback's error goes back to the page as the error message.</summary>
    protected void ScriptManager1_AsyncPostBackError(object sender, AsyncPostBackErrorEventArgs e) => ScriptManager1.AsyncPostBackErrorMessage = e.Exception.Message;
}
