using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Globalization;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;

public partial class Atten_OT_OTApproveList : System.Web.UI.Page
{
    DataSet ds;
    DataTable dt;
    decimal totalOtHrsEMP = 0;
    decimal totalOtHrsHOD = 0;
    decimal pretotalOtHrsEMP = 0;
    decimal pretotalOtHrsHOD = 0;
    SpineBALEss.Atten_OT_OTApproveList objOTApproveList=new SpineBALEss.Atten_OT_OTApproveList();
    SpineBALEss.EffortMatrix objMatrix = new SpineBALEss.EffortMatrix();

    protected void Page_LOAD(object sender, EventArgs e)
    {
        Page.Title = Session["FenberioUserame"] + " : Spine Web : OT Approval List";
        if (!IsPostBack)
        {
            hdnReqestFilter.Value = "ALL";
            dvStatusControls.Visible = false;
            SqlDataSource1.SelectCommand = objOTApproveList.GetOTApprovalList(GF.FormatDateForDB(GF.GetCurrentPayPeriod()[0]), GF.FormatDateForDB(GF.GetDateTimeNow()), Session["Emp_Code"].ToString().Trim(), hdnReqestFilter.Value,"","");

            hdnEmpCode.Value = Session["Emp_Code"].ToString().Trim();
            //Getting OT Requisition Model; 1 for effortmatrix & 0 for regular shift based
            hdnNomenclatureOT.Value = objMatrix.getExplicitOTValue().ToString();
            hdnCallfrm.Value = Request.QueryString["callfrm"];
            FnFillPageHeader(hdnCallfrm.Value);
            btnBack.NavigateUrl = "OTApproval.aspx?callfrm=" + HttpUtility.UrlEncode(hdnCallfrm.Value);
            hdnOTCategoryDefined.Value = objMatrix.getDefinedOTCategory();
            hdnOTtoCOPlusApproval.Value ="0";
            hdnNoHRAprOT.Value = objMatrix.getNoHRAprovOTConfig();
            hdnOTRemarkMandatory.Value = objMatrix.getOTRemarkMandatory();
            try
            {
                if (hdnCallfrm.Value == "CORR")
                {
                    SqlDataSource1.SelectCommand = objOTApproveList.GetOTApprovalList(GF.FormatDateForDB(GF.GetCurrentPayPeriod()[0]), GF.FormatDateForDB(GF.GetDateTimeNow()), Session["Emp_Code"].ToString().Trim(), "ALL","","");
                }
                else if (hdnCallfrm.Value == "BONFIED")
                {
                    SqlDataSource1.SelectCommand = objOTApproveList.GetOTApprovalList(null, null, null, "BONFIED","","");
                }
                else
                {
                    SqlDataSource1.SelectCommand = objOTApproveList.GetOTApprovalList(GF.FormatDateForDB(GF.GetCurrentPayPeriod()[0]), GF.FormatDateForDB(GF.GetDateTimeNow()), Session["Emp_Code"].ToString().Trim(), "ALL", "", "");
                }
            }
            catch (Exception ex)
            {

            }
        }
    }
    protected void SqlDataSource1_Selected1(object sender, SqlDataSourceStatusEventArgs e)
    {
    }
    //Fills the header region based on the calling form, currently implemented for OT Approval and Ot String defined to be checked.
    protected void FnFillPageHeader(string strCallFrm)
    {
        if (strCallFrm == "OTAPR")
        {
            lblHeader.Text = "Approve OT";
            lblTopHeader.Text = "OT Requisition";
        }
        else if (strCallFrm == "CORR")
        {
            lblTopHeader.Text = "OT Correction";
            btnSave.Text = "Apply";
        }
        else if (strCallFrm == "BONFIED")
        {
            lblHeader.Text = "Confirm OT";
            lblTopHeader.Text = "OT Requisition Confirmation";
            btnSave.Text = "Apply";
            hdnReqestFilter.Value = "BONFIED";
        }
        else
        {
            lblHeader.Text = "Approve OT";
            lblTopHeader.Text = "OT Requisition";
        }
    }

    //Event triggered when actual in and Out are punched for the given employee for the given OT date
    protected void FnLoadEmpShift()
    {
        if (hdnInTime.Value != "" && hdnOutTime.Value != "")
        {
            lblInOTHrsByEMP.Text = hdnInTime.Value;
            lbloutOTHrsByEMP.Text = hdnOutTime.Value;
            pretotalOtHrsEMP = clsCommon.clsCommon.FindTotalTimeUnprocessed(hdnInTime.Value, hdnOutTime.Value);
            //1.Condition if no swapping of OT, (OT less 2 hrs Is unregularised OT) -- Handled on DB Level Now
            //2.After swapping--Same (OT less 2 hrs Is unregularised OT)
            if (pretotalOtHrsEMP >= 30)
            {
                //Grace Mins Display
                pretotalOtHrsEMP -= 30;
                //Grace Mins Apply
                totalOtHrsEMP = GF.ConvertMinToHrMinForOTApproval(Convert.ToInt32(pretotalOtHrsEMP));
            }
            else
            {
                totalOtHrsEMP = GF.ConvertMinToHrMin(0);
            }
            lblOTHrsByEMP.Text = totalOtHrsEMP.ToString("0.00");
            decimal preOTHrs = clsCommon.clsCommon.convertMinToDecimalHrs(Convert.ToInt32(pretotalOtHrsEMP));
            lblInOTHrsByEMP.Text = preOTHrs.ToString("0.00");
            lblInOTHrsActual.Text = hdnInTime.Value;
        }
        else
        {
            lblInOTHrsByEMP.Text = "0.00";
            lblInOTHrsActual.Text = "0.00";
            lbloutOTHrsByEMP.Text = "0.00";
            lblOutOTHrsActual.Text = "0.00";
            lblOTHrsByEMP.Text = "0.00";
            lblOTHrsActual.Text = "0.00";
        }
    }
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        loadRecords();//load the current record
    }
    protected void ListView1_ItemDataBound(Object sender, ListViewItemEventArgs e)
    {
    }

    /// <summary>
    /// Description: if COVER OT is applicable and posted, data will be fetched by making a call to ESS Proc [SP_ESS_GetCoverOTData]
    /// </summary>
    protected void HandleCOVEROT()
    {
        //To handle, in case of COVER OTs. 
        //Calculate OT using COVER OT Data and display along with In, OUT. HOD can adjust manually.
        try
        {
            //Getting Applicable COVER OTData for a given employee code and OT Date
            ds = objOTApproveList.GetCoverOTData(hdnEmp_code.Value,GF.FormatDateForDB(hdnAppDt.Value));
            if (ds.Tables[0].Rows.Count > 0)
            {
                int totalCR_OT_McWise = 0;

                //MC no. wise data fetching and calculating overall COVER OT Hours
                foreach (DataRow dataRow in ds.Tables[0].Rows)
                {
                    DateTime datMC_FROM_DT = Convert.ToDateTime(dataRow["MC_FROM_DT"]);
                    DateTime datMC_TO_DT = Convert.ToDateTime(dataRow["MC_TO_DT"]);

                    string strMC_FROM_TIME = dataRow["MC_FROM_TIME"].ToString();
                    string strMC_TO_TIME = dataRow["MC_TO_TIME"].ToString();

                    int mcMinFromTime = Convert.ToInt32(strMC_FROM_TIME.Split(':')[0]) * 60 + Convert.ToInt32(strMC_FROM_TIME.Split(':')[1]);
                    int mcMinToTime = Convert.ToInt32(strMC_TO_TIME.Split(':')[0]) * 60 + Convert.ToInt32(strMC_TO_TIME.Split(':')[1]);

                    int mcStartTime = mcMinFromTime - 30;

                    int mcEndTime = mcMinToTime + ((datMC_TO_DT.Date - datMC_FROM_DT.Date).Days * 24 * 60) + 30;

                    int otHours = mcEndTime - mcStartTime;

                    totalCR_OT_McWise = totalCR_OT_McWise + otHours;
                }
                
                hdnInTime.Value = ds.Tables[0].Rows[0]["MC_FROM_TIME"].ToString();
                hdnOutTime.Value = ds.Tables[0].Rows[0]["MC_TO_TIME"].ToString();
                DateTime currentDate = Convert.ToDateTime(hdnAppDt.Value);
                hdnReqDt.Value = new DateTime(currentDate.AddDays(-1).Year, currentDate.AddDays(-1).Month, currentDate.AddDays(-1).Day,
                    (Convert.ToInt32(ds.Tables[0].Rows[0]["cr_from_hh"])), (Convert.ToInt32(ds.Tables[0].Rows[0]["cr_from_mm"])), 0).ToString();
                hdnOTCategory.Value = "COVER OT";
                hdnOTCategoryId.Value = "";
                hdnRemark.Value = ds.Tables[0].Rows[0]["Reason"].ToString();
                pretotalOtHrsEMP = totalCR_OT_McWise;
                totalOtHrsHOD = 0;
                
                //Condition to bypass applying grace for COVER OT
                if (pretotalOtHrsEMP >= 30)
                {
                    //Direct Calculation, Grace Mins already applied in MC_FROM_TIME/MC_TO_TIME
                    totalOtHrsEMP = GF.ConvertMinToHrMin(Convert.ToInt32(pretotalOtHrsEMP));
                }
                else
                {
                    totalOtHrsEMP = GF.ConvertMinToHrMin(0);
                }

                lblInOTHrsByEMP.Text = hdnInTime.Value;
                lbloutOTHrsByEMP.Text = hdnOutTime.Value;
                lblOTHrsByEMP.Text = totalOtHrsEMP.ToString("0.00");
                decimal preOTHrs = clsCommon.clsCommon.convertMinToDecimalHrs(Convert.ToInt32(pretotalOtHrsEMP));
                lblInOTHrsByEMP.Text = preOTHrs.ToString("0.00");
                lblInOTHrsActual.Text = hdnInTime.Value;

                //HOD adjustment at this point is not allowed, else it may not cause any issues but can turn confusing for them
                //Check can be placed to allow HOD adjustments, just enterprise of proper fields (i.e. OT Hrs HOD)
                //and a separate OT Category id, to fetch For e.g. OT Code: “COVER OT Increase" or "COVER OT Decrease"
                //For this OT Request, a Multi row entry in T0350_OT_REQUISITION_APR, all additional fields need to
                //be consolidated, as this is One OT Request i.e. OT codes, In, Out Time HOD OT Hrs etc
                //This can get sort of complicated, and process needs to be formulated properly.

                //Fetching OT Category for COVER OT by using ESS [SP_ESS_GetCoverOTCategory]
                SqlDataSource1.SelectCommand = objOTApproveList.GetCoverOTCategory(hdnEmp_code.Value,hdnOTCategory.Value);

                objOTApproveList.FillOTCategoryDropDowns(ds, hdnInTime.Value, hdnOutTime.Value, "AbsentOT_Category_Only_Weekday", "", "19000101", 0);

                ddlCategory.SelectedValue = hdnOTCategory.Value;
                if (ddlCategory.SelectedValue == null)
                {
                    ddlCategory.SelectedIndex = 1;
                }
                SqlDataSource1.SelectCommand = objOTApproveList.GetOTApprovalList(null,null,null,"BONFIED","","");
            }
        }
        catch (Exception ex)
        {
            lblMsg.ForeColor = System.Drawing.Color.Red;
            lblMsg.Text = ex.Message.ToString(CultureInfo.CurrentCulture);
        }
    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
    }
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        
    }
}
