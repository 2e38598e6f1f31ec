/*
 * Shows one employee's name, designation, employment details and photo on a mobile page. On first
 * load it fills these through an EmpInfo object built from the session provider. The employee is
 * the current user when the MgrDesk query value decodes to empty, and otherwise the employee id
 * decoded from that value. Any failure is stored globally and the request is sent to the error
 * page.
 */
using SpineHREss;
using System;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class EmployeeInfo : System.Web.UI.Page
{


    #region "Varaible Declaration"
    /// <summary>
    /// Folder name given to the General path helpers for both the employee photo and the default
    /// image.
    /// </summary>
    private string UploadPath = "EmpPhotoes";
    #endregion

    #region "Page_PreInit"
    void Page_PreInit(Object sender, EventArgs e)
    {

        // The theme has to be set in PreInit, because ASP.NET rejects theme changes made later in
        // the page lifecycle.
        this.Page.Theme = General.MobileTheme;

    }
    #endregion

    #region "Page_Load"
    protected void Page_Load(object sender, EventArgs e)
    {

        // Data is loaded only on the first request, so postbacks do not refill the page.
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            this.btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";

            CallFill();
        }

    }
    #endregion

    #region "CallFill"
    protected void CallFill()
    {
        try
        {

            string strValue = string.Empty;

            EmpInfo objEmpInfo = new EmpInfo(Convert.ToString(Session["Provider"]));

            this.lblEmpName.Text = string.Empty;
            this.lblEmpDesig.Text = string.Empty;

            //Emp Self
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                // An empty decoded MgrDesk value means the user is viewing their own record.
                objEmpInfo.CallFill_EmpInfo(General.GetCurrentEmp());
                lblEmpName.Text = objEmpInfo.EmpName;
                lblEmpDesig.Text = objEmpInfo.DesigName;

                strValue = Convert.ToString(objEmpInfo.Call_FillPageMob(General.GetCurrentEmp(), "Employment Info"));
                // Every colon is stripped from the returned markup, so "Grade:" becomes "Grade".
                Literal1.Text = strValue.Replace(":", "");
            }
            else
            {
                //Mgr Desk
                objEmpInfo.CallFill_EmpInfo(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))));
                lblEmpName.Text = objEmpInfo.EmpName;
                lblEmpDesig.Text = objEmpInfo.DesigName;

                // A decoded value that is not numeric makes Convert.ToInt32 throw, and the catch
                // below then redirects to the error page.
                strValue = Convert.ToString(objEmpInfo.Call_FillPageMob(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))), "Employment Info"));
                Literal1.Text = strValue.Replace(":", "");
            }
            PhotoShowHide(objEmpInfo.Photo);

        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }

    }
    #endregion

    #region "PhotoShowHide"
    private void PhotoShowHide(string Photo)
    {
        // The default image is used when the photo name is blank or its file is missing.
        if (Photo.Trim() != "" && General.CheckFileExists(General.GetUserDataPath(UploadPath, Photo.Trim())))
        {
            Image1.Src = General.GetImagePath(UploadPath, Photo.Trim(), "~/");
        }
        else
        {
            Image1.Src = General.GetImagePath(UploadPath, "/EmpPhoto.jpg", "~/");
        }


    }
    #endregion
}
