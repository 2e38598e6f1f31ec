/*
 * On first load, clears the master page's name label and redirects to the candidate master page,
 * adding an encoded profile request when the session holds a candidate ID.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

using SpineRecruitment;

public partial class dashboard : Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        Label lbl;
        if (!IsPostBack)
        {
            lbl = (Label)Page.Master.FindControl("lblMasterName1");
            lbl.Text = "";
            
                // A missing session entry converts to an empty string, so it takes the plain
                // redirect.
                if (Convert.ToString(Session["CandidateID"]) != "")
                {
                    Response.Redirect("CandidateMaster.aspx?Profile=" + General.EncodeData("ViewProfile") + "", true);
                }
                else
                {
                    Response.Redirect("CandidateMaster.aspx", true);
                }               
        }
    }
}
