// Control fields of the master (its designer file was missing); the markup (Web/site/MasterPg.master) and ASP.masterpg_master assign them.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class MasterPg
{
    protected ContentPlaceHolder HeadContentPlaceHolder;
    protected ContentPlaceHolder BodyContentPlaceHolder;
    protected HtmlForm form1;
    protected HtmlAnchor lnkMoodoID;
    protected HtmlInputHidden hdnGeoAPIval;
    protected HiddenField hdnDomain;
    protected HiddenField hdnCurrentMenu;
    protected HiddenField hdnFirstMenuID;
    protected HiddenField hdnThirdMenuID;
    protected HtmlGenericControl LiSelID;
    protected HtmlGenericControl demo_ul;
    protected HtmlGenericControl liSettings;
    protected HtmlGenericControl imgSettings;
    protected LinkButton lnkSelfService;
    protected LinkButton lnkSettings;
    protected LinkButton lnkChangePass;
    protected LinkButton lnkHome;
    protected LinkButton LinkButton1;
    protected RadioButtonList rdoColList;
}
