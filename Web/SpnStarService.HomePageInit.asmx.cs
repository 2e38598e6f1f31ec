/*
 * Builds HTML fragments as strings for a home page, through web methods that each reset the shared
 * htmlBuilder field, append markup and return its text. FillPendingList asks HomePageComp for two
 * pending-item result sets per work module and merges them by module name into one in-memory
 * table. It then sorts that table and renders a row per module with an icon, a label and a linked
 * approver count. MealOftheDayOLD renders today's meal rows grouped by meal type. HomePageInit
 * turns home-page setup rows, plus an optional weekly-attendance row, into empty card containers
 * keyed by div id.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.Services;
using System.Text;
using SpineHREss;

using SpineCommon;
using System.IO.Compression;

public partial class SpnStarService : System.Web.Services.WebService
{

    /// <summary>
    /// Returns the pending-work table as HTML, or an empty string when no module has anything
    /// pending. EnableSession is required because the method reads Session["UserType"] and
    /// Session["empcode"]; without it Session would be null. Output order is by approver count,
    /// then by own count, both descending.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string FillPendingList()
    {
        int i = 0;
        int j = 0;
        int k = 0;
        System.Data.DataView myView1 = new System.Data.DataView();
        DataSet objData = null;
        DataSet objData1 = null;
        bool blAppr = false;
        // A fresh builder is assigned to the shared field so text from an earlier call on this
        // instance is not returned again.
        htmlBuilder = new StringBuilder();

        string userTypes = "";
        DataRow dr = null;
        // The session value must be present, since calling ToString on a missing entry throws.
        // Wrapping it in commas lets Contains(",3,") match only a whole entry: "13,3" becomes
        // ",13,3," and matches, while "13" becomes ",13," and does not.
        userTypes = "," + Session["UserType"].ToString() + ",";
        objComp = new HomePageComp();
        // The first call passes true and its mCount becomes ApproverCount. The second call passes
        // false and its mCount becomes EmpCount. Both receive the same employee and the same
        // type-3 flag.
        objData = objComp.ApproverPendingList(General.GetCurrentEmp(), true, userTypes.Contains(",3,"));
        objData1 = objComp.ApproverPendingList(General.GetCurrentEmp(), false, userTypes.Contains(",3,"));
        // Working table that holds one row per work module name, combining both result sets.
        System.Data.DataTable myTbl = new System.Data.DataTable("PendingList");

        myTbl.Columns.Add(new System.Data.DataColumn("WorkModule_Name", "System.String".GetType()));
        myTbl.Columns.Add(new System.Data.DataColumn("ApproverCount", typeof(System.Int32)));
        myTbl.Columns.Add(new System.Data.DataColumn("EmpCount", typeof(System.Int32)));
        myTbl.Columns.Add(new System.Data.DataColumn("LastYear", "System.String".GetType()));
        myTbl.Columns.Add(new System.Data.DataColumn("LastMonth", "System.String".GetType()));
        myTbl.Columns.Add(new System.Data.DataColumn("CurrentYear", "System.String".GetType()));
        myTbl.Columns.Add(new System.Data.DataColumn("CurrentMonth", "System.String".GetType()));

        // Every row of the first result set becomes a table row with EmpCount 0. EmpCount is
        // filled in later if the second set has the same module name.
        for (i = 0; i < objData.Tables[0].Rows.Count; i++)
        {
            dr = myTbl.NewRow();
            dr["WorkModule_Name"] = Convert.ToString(objData.Tables[0].Rows[i]["WorkModule_Name"]);
            // Appending "" turns DBNull into an empty string before Val parses it. Val returns 0
            // for text with no leading number and reads leading digits otherwise, for example
            // "12abc" gives 12. The result is then rounded to an Int32.
            dr["ApproverCount"] = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(objData.Tables[0].Rows[i]["mCount"] + ""));
            dr["EmpCount"] = 0;
            dr["LastYear"] = Convert.ToString(objData.Tables[0].Rows[i]["LastYear"]);
            dr["LastMonth"] = Convert.ToString(objData.Tables[0].Rows[i]["LastMonth"]);
            dr["CurrentYear"] = Convert.ToString(objData.Tables[0].Rows[i]["CurrentYear"]);
            dr["CurrentMonth"] = Convert.ToString(objData.Tables[0].Rows[i]["CurrentMonth"]);
            myTbl.Rows.Add(dr);
        }
        // Merges the second result set into the table by module name. The inner loop is a linear
        // scan, so the cost grows with rows times rows.
        for (i = 0; i < objData1.Tables[0].Rows.Count; i++)
        {
            blAppr = false;
            for (j = 0; j < myTbl.Rows.Count; j++)
            {
                // The match is an exact, case-sensitive string comparison. "Training" and
                // "training" therefore end up as two separate rows. Because of the break, only the
                // first row with a matching name is updated.
                if (Convert.ToString(objData1.Tables[0].Rows[i]["WorkModule_Name"]) == Convert.ToString(myTbl.Rows[j]["WorkModule_Name"]))
                {
                    // On a match, the month and year fields of the second set overwrite those
                    // taken from the first set.
                    myTbl.Rows[j]["EmpCount"] = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(objData1.Tables[0].Rows[i]["mCount"] + ""));
                    myTbl.Rows[j]["LastYear"] = Convert.ToString(objData1.Tables[0].Rows[i]["LastYear"]);
                    myTbl.Rows[j]["LastMonth"] = Convert.ToString(objData1.Tables[0].Rows[i]["LastMonth"]);
                    myTbl.Rows[j]["CurrentYear"] = Convert.ToString(objData1.Tables[0].Rows[i]["CurrentYear"]);
                    myTbl.Rows[j]["CurrentMonth"] = Convert.ToString(objData1.Tables[0].Rows[i]["CurrentMonth"]);
                    blAppr = true;
                    break;
                }
            }
            // Modules that appear only in the second set are added with ApproverCount 0.
            if (blAppr == false)
            {
                dr = myTbl.NewRow();

                dr["WorkModule_Name"] = Convert.ToString(objData1.Tables[0].Rows[i]["WorkModule_Name"]);
                dr["ApproverCount"] = 0;
                dr["EmpCount"] = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(objData1.Tables[0].Rows[i]["mCount"] + ""));
                dr["LastYear"] = Convert.ToString(objData1.Tables[0].Rows[i]["LastYear"]);
                dr["LastMonth"] = Convert.ToString(objData1.Tables[0].Rows[i]["LastMonth"]);
                dr["CurrentYear"] = Convert.ToString(objData1.Tables[0].Rows[i]["CurrentYear"]);
                dr["CurrentMonth"] = Convert.ToString(objData1.Tables[0].Rows[i]["CurrentMonth"]);
                myTbl.Rows.Add(dr);
            }
        }
        string imgFile1 = "";
        HRUserSetup.WebSetUp obj = new HRUserSetup.WebSetUp();

        obj.ReturnWebSetup();

        // A holiday image for today is looked up for the session employee. An empty result falls
        // back to a numbered image name.
        imgFile1 = objComp.GetHolidayImage(Convert.ToInt32(Session["empcode"]), DateTime.Today.Date);
        if (imgFile1 == "")
        {
            // Rnd returns a value in [0,1), so 16 * Rnd + 1 lies in [1,17). Convert.ToInt32 rounds
            // to the nearest integer, so the number ranges from 1 to 17. For example, 0.95 gives
            // 16.2, which rounds to 16.
            imgFile1 = "images" + Convert.ToInt32(16 * Microsoft.VisualBasic.VBMath.Rnd() + 1) + ".jpg";
        }
        htmlBuilder.Append("");
        // Setting the sort and then calling ToTable produces a new, physically sorted copy. The
        // loop below reads rows by index, so it relies on this ordering.
        myTbl.DefaultView.Sort = "ApproverCount DESC, EmpCount DESC";
        myTbl = myTbl.DefaultView.ToTable();
        String sPath = "";
        // With zero merged rows, nothing is appended and the method returns an empty string.
        if (myTbl.Rows.Count > 0)
        {
            // blAppr decides whether the outer wrapper and header are written. A single row counts
            // only if one of its counts is above zero. Two or more rows always produce the
            // wrapper, even when all their counts are zero.
            blAppr = false;
            //if any  work module is having approver list or self pending list 
            if (myTbl.Rows.Count == 1)
            {
                if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(myTbl.Rows[0]["ApproverCount"] + "")) > 0 || Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(myTbl.Rows[0]["EmpCount"] + "")) > 0)
                {
                    blAppr = true;
                }
            }
            else
            {
                blAppr = true;
            }
            if (blAppr)
            {
                // Gives the application root without a trailing slash, for example "/app/" becomes
                // "/app" and a site at root "/" becomes "". Image paths are built from it. The
                // approve-list links below are relative and do not use it.
                sPath = VirtualPathUtility.ToAbsolute("~/").TrimEnd('/');
                // The outer table holds one cell, which contains the "welcome1" table with a
                // two-part header row.
                htmlBuilder.Append("<table style='width: 100%'>");
                htmlBuilder.Append("<tr>");
                htmlBuilder.Append("<td>");

                htmlBuilder.Append("<table id='welcome1' style='border-collapse:collapse;width:100%;'> ");
                htmlBuilder.Append("<tr class='ModuleHeader'> ");
                htmlBuilder.Append("<th colspan='2' style='text-align:left;border-top-left-radius:6px;padding: 6px 0 6px 6px;font-family:Verdana;color:#5F4F18;background: linear-gradient(to right, #f8f3da 0%, #ECE2B1 22px,#ECE2B1 100%);width: 50%;'> ");
                htmlBuilder.Append("PENDING<br/>APPLICATION </th> ");
                htmlBuilder.Append("<th colspan='2' style='text-align:center;padding: 6px 0 6px 0px;background: linear-gradient(to right, #fdf9e7 0%,#c4ac64 22px,#ECE2B1 100%);border-top-right-radius:6px;width: 50%;'> ");
                htmlBuilder.Append("APP</th> ");


                htmlBuilder.Append("</tr> ");


                // A row of empty, 1px-high cells that sets the column widths for the rows below.
                htmlBuilder.Append("<tr> ");
                htmlBuilder.Append("<td style='height:1px; width:10%' colspan='2'> </td> ");
                htmlBuilder.Append("<td style='height:1px; width:6%'> </td> ");
                htmlBuilder.Append("<td style='height:1px; width:6%'> </td> ");
                htmlBuilder.Append("<td style='height:1px; width:6%'> </td> ");
                htmlBuilder.Append("<td style='height:1px; width:6%'> </td> ");
                htmlBuilder.Append("</tr> ");
            }
            // Renders one row per module. A lone zero-count row writes nothing, which matches the
            // case where blAppr stayed false.
            for (i = 0; i < myTbl.Rows.Count; i++)
            {
                string sWorkModuleName1 = "";
                // Rows whose two counts are both zero are skipped. EmpCount only affects ordering
                // and whether a row appears; the count shown is ApproverCount.
                if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(myTbl.Rows[i]["ApproverCount"] + "")) == 0 && Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(myTbl.Rows[i]["EmpCount"] + "")) == 0)
                {
                    //if approver and self pending list count is 0 and no data should be displayed for those work module
                }
                else
                {
                    // Each row has three cells: an icon box, the display label, and the approver
                    // count.
                    htmlBuilder.Append("<tr>");
                    htmlBuilder.Append("<td class='ModuleBox'>");
                    htmlBuilder.Append("<div align='center' class='icon' style='background-color:");
                    // Icon and label are chosen by comparing the trimmed, lowercased module name.
                    // Every branch uses the same background colour. Only the image file and the
                    // display label differ, for example "QueryHR" is shown as "Query HR".
                    if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Leave Application".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/leave1.png'");
                        sWorkModuleName1 = "Leave Application";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Training".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/training.png'");
                        sWorkModuleName1 = "Training";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Expense".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/travelDesk.png'");
                        sWorkModuleName1 = "Expense"; 
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Attendance".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/Attendance.png'");
                        sWorkModuleName1 = "Attendance";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Reimbursement".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/reim.png'");
                        sWorkModuleName1 = "Reimbursement";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "MIS HR".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/mishr.png'");
                        sWorkModuleName1 = "MIS HR";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Exit Route".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/exitRoute.png'");
                        sWorkModuleName1 = "Exit Route";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "QueryHR".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/Hr_Query.png'");
                        sWorkModuleName1 = "Query HR";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "PMS".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/PMS1.png'");
                        sWorkModuleName1 = "PMS";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "SwipeRequest".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/Swipe.png'");
                        sWorkModuleName1 = "Swipe Request";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Recruitment".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/recr.png'");
                        sWorkModuleName1 = "Recruitment";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "TimeSheet".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/time.png'");
                        sWorkModuleName1 = "Time Sheet";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "TravelDesk".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/travelDesk.png'");
                        sWorkModuleName1 = "Travel Desk";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "RequestDesk".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/requestDesk.png'");
                        sWorkModuleName1 = "Request Desk";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Appraisal Target".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/People.png'");
                        sWorkModuleName1 = "Appraisal Target";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "HOD Login".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/hodLogin.png'");
                        sWorkModuleName1 = "HOD Login";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "OTApproval".ToLower())
                    {
                       htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/OT.png'");
                        sWorkModuleName1 = "OT Approval";
                    }
                    else if (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "FlexiBasket".ToLower())
                    {
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/flexi.png'");
                        sWorkModuleName1 = "Flexi Basket";
                    }
                    else
                    {
                        // Names not listed above, such as "OD Application" or "CO+ Application",
                        // get the default icon and are shown with their own trimmed text.
                        htmlBuilder.Append("#1a9360'>");
                        htmlBuilder.Append("<Img src='" + sPath + "/images/AppDefaultIcon.png'");
                        sWorkModuleName1 =Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).Trim();
                    }
                    htmlBuilder.Append("/></div>");
                    htmlBuilder.Append("</td>");
                    htmlBuilder.Append("<td class='ModuleName'>");
                    htmlBuilder.Append(sWorkModuleName1);
                    htmlBuilder.Append("</td>");
                    // Only a positive approver count becomes a link. A module that is pending only
                    // on the employee's own side shows a plain 0.
                    if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(myTbl.Rows[i]["ApproverCount"] + "")) > 0)
                    {
                        htmlBuilder.Append("<td style='width:6%;padding-bottom:0px' class='ApprCount DispCount'>");
                        htmlBuilder.Append("<a href='");
                        // The link target is chosen by the lowercased name, which is not trimmed
                        // here. Some names have a link case but no icon branch above, for example
                        // "od application", "pmsself" and "query mgmt". The query strings are
                        // passed through exactly as written.
                        switch (Convert.ToString(myTbl.Rows[i]["WorkModule_Name"]).ToLower())
                        {
                            case "leave application":
                                htmlBuilder.Append("leave/ApproveList.aspx");
                                break;
                            case "od application":
                                htmlBuilder.Append("Leave/ODApproveList.aspx?odtype=T0Q=");
                                break;
                            case "co+ application":
                                htmlBuilder.Append("Leave/ODApproveList.aspx?odtype=Q08r");
                                break;
                            case "reimbursement":
                                htmlBuilder.Append("Reim/ReimVoucherAdminList.aspx");
                                break;
                            case "exit route":
                                htmlBuilder.Append("MISHR/ResignRequestAdminList.aspx");
                                break;
                            case "expense":
                                htmlBuilder.Append("Expense/TEApproveList.aspx");
                                break;
                            case "pms":
                                htmlBuilder.Append("PMS/AppraisalSelf.aspx?apraisalFor=aGVhZA==");
                                break;
                            case "pmsself":
                                htmlBuilder.Append("PMS/AppraisalSelf.aspx?apraisalFor=self");
                                break;
                            case "swiperequest":
                                htmlBuilder.Append("Atten/SwipeApproveList.aspx");
                                break;
                            case "query mgmt":
                                htmlBuilder.Append("QueryToHRNew.aspx?req=YWRtaW4=");
                                break;
                            case "timesheet":
                                htmlBuilder.Append("Atten/TimeSheet/TSApproveList.aspx");
                                break;
                            case "traveldesk":
                                htmlBuilder.Append("TravelDesk/TRApproveList.aspx");
                                break;
                            case "requestdesk":
                                htmlBuilder.Append("QryDesk/QueryApproveList.aspx");
                                break;
                            case "training":
                                htmlBuilder.Append("training/TrainingAdminList.aspx");
                                break;
                            case "appraisal target":
                                htmlBuilder.Append("PMS/AppraisalTarget.aspx?req=YXBwcg==");
                                break;
                            case "recruitment":
                                htmlBuilder.Append("Recr/vacancyMast.aspx?pg=YXBwcg==");
                                break;
                            case "flexibasket":
                                htmlBuilder.Append("Reim/FlexiBasketList.aspx?req=QVBQUg==");
                                break;
                            default:
                                // Any name without a case links to StartNew.aspx.
                                htmlBuilder.Append("StartNew.aspx");
                                break;
                        }
                        // The link opens in the same frame and wraps the count together with the
                        // month values.
                        htmlBuilder.Append("' target='_self'>");
                        htmlBuilder.Append("<span>");
                        htmlBuilder.Append(Convert.ToString(myTbl.Rows[i]["ApproverCount"]));
                        htmlBuilder.Append("</span>");
                        // CurrentMonth is shown as a small subscript and LastMonth as a
                        // superscript next to the count. The year fields are carried in the table
                        // but are not rendered.
                        htmlBuilder.Append("<sub style='font-size:9px;color:#236cc5'>");
                        htmlBuilder.Append(Convert.ToString(myTbl.Rows[i]["CurrentMonth"]));
                        htmlBuilder.Append("</sub>");
                        htmlBuilder.Append("<sup style='font-size:9px;color:green'>");
                        htmlBuilder.Append(Convert.ToString(myTbl.Rows[i]["LastMonth"]));
                        htmlBuilder.Append("</sup>");
                        
                       
                        htmlBuilder.Append("</a>");
                        htmlBuilder.Append("</td>");
                    }
                    else
                    {
                        // Zero-approver cell: same classes and width as the linked cell, so the
                        // columns stay aligned.
                        htmlBuilder.Append("<td style='width:6%;padding-bottom:0px' class='ApprCount DispCount'>");
                        htmlBuilder.Append("<span>");
                        htmlBuilder.Append("0");
                        htmlBuilder.Append("</span>");
                        htmlBuilder.Append("</td>");
                    }

                    htmlBuilder.Append("</tr>");
                }
            }
            // Closes the wrapper only if it was opened, which keeps the markup balanced for the
            // single zero-row case.
            if (blAppr)
            {
                htmlBuilder.Append("</table>");
                htmlBuilder.Append("</td>");
                htmlBuilder.Append("</tr>");
                htmlBuilder.Append("</table>");
            }
        }
        objData = null;
        return htmlBuilder.ToString();
    }
    /// <summary>
    /// Returns today's meals for the current employee as an HTML table with sections for types B, L
    /// and D. It returns an empty string when the data set is null or has no rows.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string MealOftheDayOLD()
    {
        DataSet dsTemp = null;
        DataView myView = new DataView();
        int j = 0;
        htmlBuilder = new StringBuilder();
        objComp = new HomePageComp();
        // The date passed is today's date with the time part removed.
        dsTemp = objComp.MealToday(System.DateTime.Now.Date, General.GetCurrentEmp());

        htmlBuilder.Append("");
        // A null data set skips all output. An empty first table does too, so the caller gets "".
        if (dsTemp != null)
        {
            if (dsTemp.Tables[0].Rows.Count > 0)
            {
                // One table holds all three sections. It is opened only after rows are known to
                // exist.
                htmlBuilder.Append(" <table id='Meal' style='width: 100%'> ");
                myView.Table = dsTemp.Tables[0];
                // One DataView is reused. Setting RowFilter replaces the previous filter, so each
                // section sees only its own MealType. Rows with any other MealType value are never
                // shown.
                myView.RowFilter = "MealType='B'";
                if (myView.Count > 0)
                {
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top; color: #000000; background-color: #E6E3DB;' ><strong>BreakFast</strong></td> ");
                    htmlBuilder.Append(" </tr> ");
                    for (j = 0; j < myView.Count; j++)
                    {
                        htmlBuilder.Append(" <tr> ");
                        htmlBuilder.Append(" <td style='text-align: Left; vertical-align:top;height: 16px;'> ");
                        htmlBuilder.Append(myView[j]["MealDesc"]);
                        htmlBuilder.Append(" </td > ");
                        htmlBuilder.Append(" </tr> ");
                    }
                    // A blank spacer row follows each non-empty section. A section with no rows
                    // writes neither a heading nor a spacer.
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top;' ><strong>&nbsp;</strong></td> ");
                    htmlBuilder.Append(" </tr> ");
                }
                // Reassigning the same table does not change the view's source; only the new
                // filter changes what is visible.
                myView.Table = dsTemp.Tables[0];
                myView.RowFilter = "MealType='L'";
                if (myView.Count > 0)
                {
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top; color: #000000; background-color: #E6E3DB;' ><strong>Lunch</strong></td> ");
                    htmlBuilder.Append(" </tr> ");
                    for (j = 0; j < myView.Count; j++)
                    {
                        htmlBuilder.Append(" <tr> ");
                        htmlBuilder.Append(" <td style='text-align: Left; vertical-align:top;height: 16px;'> ");
                        htmlBuilder.Append(myView[j]["MealDesc"]);
                        htmlBuilder.Append(" </td > ");
                        htmlBuilder.Append(" </tr> ");
                    }
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top;' ><strong>&nbsp;</strong></td> ");
                    htmlBuilder.Append(" </tr> ");
                }

                myView.Table = dsTemp.Tables[0];
                myView.RowFilter = "MealType='D'";
                if (myView.Count > 0)
                {
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top; color: #000000; background-color: #E6E3DB;' ><strong>Dinner</strong></td> ");
                    htmlBuilder.Append(" </tr> ");
                    for (j = 0; j < myView.Count; j++)
                    {
                        htmlBuilder.Append(" <tr> ");
                        htmlBuilder.Append(" <td style='text-align: Left; vertical-align:top;height: 16px;'> ");
                        htmlBuilder.Append(myView[j]["MealDesc"]);
                        htmlBuilder.Append(" </td > ");
                        htmlBuilder.Append(" </tr> ");
                    }
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top;' ><strong>&nbsp;</strong></td> ");
                    htmlBuilder.Append(" </tr> ");
                }
                // The closing tag matches the table opened above, whichever sections were written.
                htmlBuilder.Append(" </table> ");
            }
        }
        return htmlBuilder.ToString();


    }
    /// <summary>
    /// Renders one "dashBox" container per home-page setup row, skipping a fixed set of topic
    /// names. Each container holds an optional header and an empty body div identified by an id. It
    /// returns "" when the setup data set is null.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string HomePageInit()
    {
        DataSet dsTemp = null;
        DataTable dtTemp = null;
        int I = 0;
        int j = 0;
        htmlBuilder = new System.Text.StringBuilder();
        // The WebSetUp instance is kept in the shared objWebsetup field. It supplies both the
        // setup rows and the weekly-attendance flag.
        objWebsetup = new HRUserSetup.WebSetUp();
        dsTemp = objWebsetup.HomePageNewSetup();
        // The ShowWeeklyAttendanceInMobileHR flag checked below is read from this object after
        // this call.
        objWebsetup.ReturnWebSetup();
        if (dsTemp != null)
        {
            dtTemp = dsTemp.Tables[0];
            // When the flag is "Y", a WeeklyAttendance row is added with RowPos "3" and div id
            // "d20"; ColPos is left unset. The table is then re-sorted so the new row takes its
            // place among the others.
            if (objWebsetup.ShowWeeklyAttendanceInMobileHR == "Y")
            {
                DataRow myRow;

                myRow = dtTemp.NewRow();

                myRow["SetupType"] = "HomePage";
                myRow["TopicName"] = "WeeklyAttendance";
                myRow["TopicTitle"] = "Weekly Attendance";
                myRow["RowPos"] = "3";
                myRow["DivId"] = "d20";
                dtTemp.Rows.Add(myRow);
                // ToTable returns a sorted copy, and dtTemp now points to it. Without the flag the
                // original order from HomePageNewSetup is kept.
                dtTemp.DefaultView.Sort = " SetupType,RowPos,ColPos ";
                dtTemp = dtTemp.DefaultView.ToTable();
            }
            if (dtTemp != null)
            {

                // Each remaining row is compared by its lowercased TopicName. The checks are
                // exact, so any other spelling falls through to the generic card.
                for (I = 0; I < dtTemp.Rows.Count; I++)
                {
                    // These seven topic names produce no container at all: pendinglist,
                    // imageforday, notification, pendingapprovals, pendinglist/thoughtoftheday,
                    // clock and policydocs.
                    if ((!(Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == ("pendinglist"))) && !(Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "imageforday") && !(Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "notification") && !(Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "pendingapprovals") && !(Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "pendinglist/thoughtoftheday") && !(Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "clock") && !(Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "policydocs"))
                    {
                        htmlBuilder.Append("<div class='dashBox'>");
                        // Five topics get no card-header and no h5 title: mycalendar,
                        // birthdaylist, workanniversary, rewardsandrecognition and todaysthought.
                        // The same list is checked again below so that the open and close tags
                        // match.
                        if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "mycalendar" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "birthdaylist" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "workanniversary" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "rewardsandrecognition" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "todaysthought")
                        {

                        }
                        else
                        {
                            htmlBuilder.Append("<div class='card-header'>");
                            htmlBuilder.Append("<h5 class='Cardhead'>");
                        }
                        // The icon element is always written. Its class is set only for the listed
                        // topics and is left empty for the others. For headerless topics it sits
                        // directly inside dashBox instead of inside the h5.
                        htmlBuilder.Append("<i class='");
                        if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "mycalendar")
                        {
                            htmlBuilder.Append("cal");
                        }
                        else if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "thoughtoftheday")
                        {
                            htmlBuilder.Append("thought");
                        }
                        else if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "policydocs")
                        {
                            htmlBuilder.Append("corporate");
                        }
                        else if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "birthdaylist")
                        {
                            htmlBuilder.Append("brthday");
                        }
                        else if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "workanniversary")
                        {
                            htmlBuilder.Append("brthday");
                        }
                        else if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "events")
                        {
                            htmlBuilder.Append("event");
                        }
                        htmlBuilder.Append("'></i>");
                        // Titled cards print TopicTitle and then close the h5 and the card-header
                        // opened above.
                        if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "mycalendar" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "birthdaylist" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "workanniversary" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "rewardsandrecognition" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "todaysthought")
                        {

                        }
                        else
                        {
                            htmlBuilder.Append(Convert.ToString(dtTemp.Rows[I]["TopicTitle"]));
                            // The poll card gets an extra "divPoll" element inside its heading.
                            if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "poll")
                            {
                                htmlBuilder.Append("<div class='pollPercentage' id='divPoll'></div>");
                            }
                            htmlBuilder.Append("</h5>");
                            htmlBuilder.Append("</div>");
                        }
                        // Headerless topics get a plain body div. All other topics get the
                        // "card-body" class.
                        if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "mycalendar" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "birthdaylist" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "workanniversary" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "rewardsandrecognition" || Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "todaysthought")
                        {
                            htmlBuilder.Append("<div id='");
                        }
                        else
                        {
                            htmlBuilder.Append("<div class='card-body' id='");
                        }
                        // The rewards topic uses the fixed id "divRewards". Every other topic uses
                        // the divid column, which resolves to the "DivId" column because DataRow
                        // name lookup ignores case.
                        if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "rewardsandrecognition")
                        {
                            htmlBuilder.Append("divRewards");
                        }
                        else
                        {
                            htmlBuilder.Append(Convert.ToString(dtTemp.Rows[I]["divid"]));
                        }
                        // The body div is written empty, with only its id and inline style. The
                        // poll body also gets bottom padding and a font family.
                        if (Convert.ToString(dtTemp.Rows[I]["TopicName"]).ToLower() == "poll")
                        {
                            htmlBuilder.Append("' style='overflow: auto; width: 100 %;padding-bottom: 10px;font-family: Verdana; '></div>");

                        }
                        else
                        {
                            htmlBuilder.Append("' style='overflow: auto; width: 100 %; '></div>");
                        }
                        // Closes the dashBox opened at the start of this row.
                        htmlBuilder.Append("</div>");
                    }
                }

            }

        }
        // Returns the containers in table order, or "" when there are no setup rows.
        return htmlBuilder.ToString();
    }

}
