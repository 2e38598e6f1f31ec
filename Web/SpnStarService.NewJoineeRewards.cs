/*
 * Builds HTML fragments for a portal home page and returns them as strings from session-enabled
 * web methods. The fragments are new-joiner documents, a list of reward winners, joiners grouped
 * by date, and two reward layouts. Each method reads the caller's session (Provider, empcode,
 * EmpTCode, UserType), loads rows through helper objects, and appends encoded cell values into a
 * StringBuilder. Most methods return "" when there is nothing to show, while Rewards returns a
 * placeholder card. FillNewJoineeDocs runs each description through ProcessNewJoineeDesc, which
 * may call AddEmpTCode, which uses UTF8Encr to put the Base64 employee code into links. A photo
 * whose file is absent is replaced by EmpPhoto.jpg.
 */
using System;
using SpineCommon;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Services;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Web.Script.Serialization;
using System.Text;
using System.Data;
using System.Security.Cryptography;
using System.Net.Mail;
using Microsoft.VisualBasic;
using SpineAttendance;
using AjaxControlToolkit;
using SpineHREss;
using HRUserSetup;
using HRLeave;

public partial class SpnStarService : System.Web.Services.WebService
{
    private DailyAttendance objAttendance = null;
    private PayslipUserSetUp objUserSetup = null;
    /// <summary>
    /// FillNewJoineeDocs and WelcomeNewJoinee each replace this with a new HomePageComp before
    /// using it, so no value carries over between those calls.
    /// </summary>
    private SpineHREss.HomePageComp objComp = null;

    /// <summary>
    /// Set and loaded through ReturnWebSetup at the start of WelcomeNewJoinee, using the
    /// parameterless constructor rather than the session Provider.
    /// </summary>
    private HRUserSetup.WebSetUp objWebsetup = null;

    private HRLeave.DailyAtten objDailyAtten = null;
    private SpineAttendance.Shifts objShifts = null;
    /// <summary>
    /// WelcomeNewJoinee replaces this with a new builder at its start and returns its contents, so
    /// markup from an earlier call on the same instance is not kept.
    /// </summary>
    private StringBuilder htmlBuilder = null;

    private string mProvider = "";
    /// <summary>
    /// Folder argument passed to General.GetUserDataPath and General.GetImagePath for employee
    /// photos in WelcomeAchievers and WelcomeNewJoinee; the reward methods use a local string with
    /// the same text.
    /// </summary>
    private string Spn_Emphoto = "/EmpPhotoes/";
    /// <summary>
    /// Folder argument passed to General.GetDownloadURL when FillNewJoineeDocs builds document
    /// links.
    /// </summary>
    private string Spn_Docs = "/Docs/";
    private string Spn_PhotoGallery = "/PhotoGallery/";

    private int MaxWARowAllow = 5;

    /// <summary>
    /// Returns a table with two rows per document, a title link and its description, for the
    /// session's employee. The result is "" when the data set is null or its first table has no
    /// rows.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillNewJoineeDocs()
    {
        DataSet objDS = null;
        StringBuilder sbContent = new StringBuilder();
        int Cnt = 0;

        objComp = new SpineHREss.HomePageComp();
        // Convert.ToInt32 turns a missing session value into 0 and throws on text that is not a
        // number.
        objDS = objComp.CompanyPolicyDocs("N", "", Convert.ToInt32(Session["empcode"]));

        // Appending "" leaves the builder empty, so with no rows the method returns "".
        sbContent.Append("");

        if (objDS != null)
        {
            if (objDS.Tables[0].Rows.Count > 0)
            {
                // The setup is loaded only when there are rows, because only the marquee choice
                // depends on it.
                HRUserSetup.WebSetUp w = new HRUserSetup.WebSetUp(Convert.ToString(Session["Provider"]));
                w.ReturnWebSetup();

                // When AllowContentOfNewJoinee is "Y", the table is wrapped in a scrolling
                // marquee. The closing tag below uses the same test, so both tags are always
                // written together or not at all.
                if (Convert.ToString(w.AllowContentOfNewJoinee ?? "") == "Y")
                {
                    sbContent.Append(" <marquee id='marquee' name='marquee' direction='up' scrollamount='3' scrolldelay='100' height='400px'> ");
                }

                sbContent.Append("<table id='newJoinDoc' style='width: 100%'>");

                // Rows are written in the order the data set returns them; no sorting is applied
                // here.
                for (Cnt = 0; Cnt < objDS.Tables[0].Rows.Count; Cnt++)
                {
                    sbContent.Append("<tr style='border:solid 1px #eee; background-color:#f9f9f9;height:30px;'>");
                    sbContent.Append("<td colspan=2 width='100%' style='height:14px' style=' border-bottom: silver 1px solid;'>");

                    sbContent.Append("<a href='");
                    // The link target comes from General.GetDownloadURL with the Docs folder and
                    // the row's DocUrl, and target='_blank' opens it in a new window or tab.
                    sbContent.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(objDS.Tables[0].Rows[Cnt]["DocUrl"]), "", "", true));
                    sbContent.Append("' target='_blank' >");
                    sbContent.Append("<b><span style='color: #999;font-size: 10pt;text-transform: uppercase;'>");
                    sbContent.Append(HttpUtility.HtmlEncode(Convert.ToString(objDS.Tables[0].Rows[Cnt]["DocTitle"])));
                    sbContent.Append("</span></b></a>");
                    sbContent.Append("</td>");
                    sbContent.Append("</tr>");

                    sbContent.Append("<tr >");
                    sbContent.Append("<td colspan=2 width='100%' style='height:14px'>");

                    sbContent.Append("<p style='text-align: justify;padding-bottom: 20px;padding-top: 3px;'>");
                    // DocDesc is appended without HTML encoding, so stored markup and links reach
                    // the page as written. DocTitle, by contrast, is encoded.
                    sbContent.Append(ProcessNewJoineeDesc(Convert.ToString(objDS.Tables[0].Rows[Cnt]["DocDesc"])));
                    sbContent.Append("</p>");
                    sbContent.Append("</td>");
                    sbContent.Append("</tr>");
                }

                sbContent.Append("</table>");

                if (Convert.ToString(w.AllowContentOfNewJoinee ?? "") == "Y")
                {
                    sbContent.Append(" </marquee> ");
                }
            }
        }
        return sbContent.ToString();
    }

    /// <summary>
    /// Adds the employee code to links only when AttachEmpCodeNewJoinee is "Y". On any exception,
    /// or for an empty or whitespace-only description, the text is returned unchanged.
    /// </summary>
    private string ProcessNewJoineeDesc(string Desc)
    {
        try
        {
            // Desc from FillNewJoineeDocs comes through Convert.ToString, which gives "" for a
            // DBNull cell, so this test is what skips blank rows. A null argument would make Trim
            // throw, and the catch would return it as it came.
            if (Desc.Trim() != string.Empty)
            {
                // The setting is loaded again for each non-empty description, so FillNewJoineeDocs
                // makes one GetOtherWebUserSetup call per document row.
                HRUserSetup.PayslipUserSetUp p = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                p.GetOtherWebUserSetup();

                if (Convert.ToString(p.AttachEmpCodeNewJoinee ?? "").Trim() == "Y")
                {
                    Desc = AddEmpTCode(Desc);
                }
            }
            return Desc;
        }
        catch (Exception ex)
        {
            return Desc;
        }
    }

    /// <summary>
    /// Puts the session EmpTCode, Base64-encoded by UTF8Encr, after every "?empcode" and
    /// "&amp;empcode" in the text.
    /// </summary>
    private string AddEmpTCode(string Desc)
    {
        try
        {
            if (Desc.Trim() != string.Empty)
            {
                // Only the two query-string forms "?empcode" and "&empcode" are matched, in any
                // case. A bare "empcode" without a leading "?" or "&" is left alone.
                if (Desc.ToLower().Contains("?empcode"))
                {
                    // The whole description is lower-cased before the replacement, so the returned
                    // text keeps no capitals. Each "?empcode" or "&empcode" gets "=" plus the
                    // Base64 form of the session EmpTCode, so a link written as
                    // "page.aspx?empcode" leaves here with the employee's code attached.
                    Desc = Desc.ToLower().Replace("?empcode", "?empcode=" + UTF8Encr(Convert.ToString(HttpContext.Current.Session["EmpTCode"])));
                }
                // This runs after the "?empcode" step, so text holding both forms gets both
                // replaced.
                if (Desc.ToLower().Contains("&empcode"))
                {
                    // When "?empcode" was present, the first step already lower-cased Desc, so it
                    // is used as is and the Base64 value inserted there keeps its capitals;
                    // otherwise the text is lower-cased here. For example, with EmpTCode "E01",
                    // "A.aspx?EmpCode&EmpCode" becomes "a.aspx?empcode=RTAx&empcode=RTAx".
                    Desc = (Desc.ToLower().Contains("?empcode") ? Desc : Desc.ToLower()).Replace("&empcode", "&empcode=" + UTF8Encr(Convert.ToString(HttpContext.Current.Session["EmpTCode"])));
                }
            }
            return Desc;
        }
        catch (Exception ex)
        {
            // Desc is reassigned step by step, so if the second step throws, the text comes back
            // with the first replacement already made.
            return Desc;
        }
    }
    /// <summary>
    /// Returns the Base64 text of the string's UTF-8 bytes, so "E01" (bytes 0x45, 0x30, 0x31) gives
    /// "RTAx" and "" gives "".
    /// </summary>
    private string UTF8Encr(string str)
    {
        StringBuilder enc = new StringBuilder();
        UTF8Encoding encoder = new UTF8Encoding();
        Byte[] encodedBytes = encoder.GetBytes(str);
        return Convert.ToBase64String(encodedBytes);
    }

    /// <summary>
    /// Lists the employees of reward type 1 under one heading made from the reward's Title and,
    /// when present, its Description. The result is "" when no table or no rows come back.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string WelcomeAchievers()
    {
        StringBuilder sb = new StringBuilder();
        DataSet rewards = new DataSet();
        SpineHREss.ThoughtDef td = new SpineHREss.ThoughtDef(Convert.ToString(Session["Provider"]));
        string Empphoto = "";

        rewards = td.GetNewJoinee_RewardsList(1, false, true, General.GetCurrentEmp(), 0);
        // td.Title and td.Description are read after this call to build the heading.
        td.GetNewJoinee_RewardDetails(1, 0);
        if (rewards != null)
        {
            if (rewards.Tables.Count > 0)
            {
                DataTable dt = rewards.Tables[0];
                if (dt.Rows.Count > 0)
                {
                    // The heading box is written once, before the rows, and only when there is at
                    // least one row.
                    sb.Append("<div class='queBox'>");
                    sb.Append("<h3 style='padding: 10px;'>");
                    sb.Append(HttpUtility.HtmlEncode(td.Title));
                    if (Convert.ToString(td.Description ?? "").Trim() != "")
                    {
                        sb.Append(" (");
                        sb.Append(HttpUtility.HtmlEncode(td.Description));
                        sb.Append(")");
                    }
                    sb.Append("</h3>");
                    sb.Append("</div>");
                    // Employees are written in the order the service returns them.
                    for (int i = 0; i < dt.Rows.Count; i++)
                    {
                        // Each employee gets its own boxContent wrapper, unlike WelcomeNewJoinee,
                        // where one box holds a whole date section.
                        sb.Append(" <div class='boxContent'> ");
                        sb.Append("<div class='rowContentEmp'>");
                        sb.Append("<div class='leftSection'>");
                        sb.Append("<div class='empPhoto'>");
                        sb.Append("<img alt='Profile Pic' class='bdayImg' src='");
                        // Convert.ToString gives "" for a null photo cell, and that name goes to
                        // the existence check like any other.
                        Empphoto = Convert.ToString(dt.Rows[i]["photo"]);

                        // When the stored photo file does not exist, the default EmpPhoto.jpg is
                        // shown instead.
                        if (General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, Empphoto)))
                        {
                            sb.Append(General.GetImagePath(Spn_Emphoto, Empphoto, ""));
                        }
                        else
                        {
                            sb.Append(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", ""));
                        }

                        // Closes the src attribute and img tag, then the empPhoto and leftSection
                        // divs.
                        sb.Append("'></div></div>");
                        sb.Append("<div class='rightProfileContent'>");
                        sb.Append("<div class='rightContentRow'>");
                        sb.Append("<div class='empName'>");
                        sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[i]["Name"])));
                        // The designation and department share one h6 line inside the name div.
                        sb.Append("<h6 class='text-center joinee_job' style='font-size: 13px;'>");
                        // Designation is shown only when "Hide Designation" is exactly "No", and
                        // the department only when "Hidedept" is exactly "No" and the department
                        // is not empty.
                        if (Convert.ToString(dt.Rows[i]["Hide Designation"]) == "No")
                        {
                            sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[i]["Designation"])));
                        }

                        if (Convert.ToString(dt.Rows[i]["Dept"]) != "" && Convert.ToString(dt.Rows[i]["Hidedept"]) == "No")
                        {

                            // The " | " separator is added only when a designation was printed
                            // just before the department.
                            if (Convert.ToString(dt.Rows[i]["Designation"]) != "" && Convert.ToString(dt.Rows[i]["Hide Designation"]) == "No")
                            {
                                // For example, Designation "Engineer" and Dept "Sales" with both
                                // shown give "Engineer | Sales"; with the designation hidden, only
                                // "Sales" appears.
                                sb.Append(" | " + HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[i]["Dept"])));
                            }
                            else
                            {
                                sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[i]["Dept"])));
                            }
                        }
                        sb.Append("</h6>");
                        sb.Append("</div>");
                        sb.Append("</div>");

                        // These close rightProfileContent, rowContentEmp and this employee's
                        // boxContent.
                        sb.Append(" </div></div></div>");
                    }
                }
            }
        }
        return sb.ToString();
    }
    /// <summary>
    /// Groups the fetched joiners into today, past and upcoming sections by groupjoindt, showing
    /// each one's photo, proper-cased name, designation and department. The result is "" when
    /// nothing is fetched or no row falls inside the date window.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string WelcomeNewJoinee()
    {
        htmlBuilder = new StringBuilder();

        objWebsetup = new WebSetUp();
        objWebsetup.ReturnWebSetup();

        int UserRights = 0;
        bool CheckUser = true;
        List<int> NoOfUsers = null;

        // UserType is a comma-separated list of integers, and int.Parse throws on any element that
        // is not numeric. If any value is above 1, CheckUser is cleared and none of the unit
        // filters below are applied, so the viewer sees joiners from all units.
        if (Convert.ToString(Session["UserType"]).Trim()!=string.Empty)
        {
            string[] temp = Convert.ToString(Session["UserType"]).Trim().Split(',');
            // int.Parse accepts surrounding spaces, so " 1, 3" works, but an empty element, as in
            // "1,,3", throws and ends the call.
            NoOfUsers = temp.Select(n => int.Parse(n)).ToList();

            if (NoOfUsers != null)
            {
                // Find returns 0 when no element is greater than 1, which leaves CheckUser true.
                UserRights = NoOfUsers.Find(x => x > 1);
                // For example, "1,3" parses to [1,3], and Find returns 3, the first value above 1,
                // so CheckUser becomes false.
                if (UserRights > 1)
                {
                    CheckUser = false;
                }
            }
        }
        StringBuilder Role = new StringBuilder();

        // Holds the scoping flags (BdaySlfGrade and the rest) and the day-window settings read
        // further down.
        HRUserSetup.PayslipUserSetUp obj = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        obj.GetOtherWebUserSetup();

        SpineHREss.EmpInfo objEmp = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
        // Loads the current employee's grade, branch, department and ids, which the Role fragment
        // compares joiners against.
        objEmp.CallFill_EmpInfo(General.GetCurrentEmp());

        // Role is built as a SQL condition fragment, each part starting with " and ". Text values
        // have single quotes doubled inside their quotes, and the numeric ids are added only when
        // Val gives a value above 0.
        if (CheckUser == true)
        {
            if (Convert.ToString(obj.BdaySlfGrade ?? "") == "Y" && Convert.ToString(objEmp.Grade ?? "").Trim() != string.Empty)
            {
                // For example, grade "G1" and branch "B'1" with both flags set give " and
                // empinfo.gr_code='G1' and empinfo.br_code='B''1'".
                Role.Append(" and empinfo.gr_code='");
                Role.Append(Convert.ToString(objEmp.Grade ?? "").Trim().Replace("'", "''"));
                Role.Append("'");
            }

            if (Convert.ToString(obj.BdaySlfBranch ?? "") == "Y" && Convert.ToString(objEmp.Branch ?? "").Trim() != string.Empty)
            {
                Role.Append(" and empinfo.br_code='");
                Role.Append(Convert.ToString(objEmp.Branch ?? "").Trim().Replace("'", "''"));
                Role.Append("'");
            }
            if (Convert.ToString(obj.BdaySlfDept ?? "") == "Y" && Convert.ToString(objEmp.Dept ?? "").Trim() != string.Empty)
            {
                Role.Append(" and empinfo.dept='");
                Role.Append(Convert.ToString(objEmp.Dept ?? "").Trim().Replace("'", "''"));
                Role.Append("'");
            }
            // Val reads the leading number of the text, so a null id becomes "" and then 0, and
            // the condition is skipped. An id of 12 appends " and empinfo.divisionid=12".
            if (Convert.ToString(obj.BdaySlfDivision ?? "") == "Y" && Conversion.Val(objEmp.DivisionId + "") > 0)
            {
                Role.Append(" and empinfo.divisionid=");
                Role.Append(Conversion.Val(objEmp.DivisionId + ""));
            }
            if (Convert.ToString(obj.BdaySlfUnit ?? "") == "Y" && Conversion.Val(objEmp.UnitId + "") > 0)
            {
                Role.Append(" and empinfo.Unitid=");
                Role.Append(Conversion.Val(objEmp.UnitId + ""));
            }

            if (Convert.ToString(obj.BdaySlfCategory ?? "") == "Y" && Conversion.Val(objEmp.CategoryId + "") > 0)
            {
                Role.Append(" and empinfo.Categoryid=");
                Role.Append(Conversion.Val(objEmp.CategoryId + ""));
            }
            if (Convert.ToString(obj.BdaySlfGroup ?? "") == "Y" && Conversion.Val(objEmp.GroupId + "") > 0)
            {
                Role.Append(" and empinfo.Groupid=");
                Role.Append(Conversion.Val(objEmp.GroupId + ""));
            }
        }

        // BirthdayRemBeforeDay is turned into a negative offset. For example, a setting of 3 with
        // today the 10th gives a lower bound of the 7th, and BirthdayRemAfterDay 2 gives an upper
        // bound of the 12th.
        int Bday = obj.BirthdayRemBeforeDay * -1;
        int BdayPlusDays = obj.BirthdayRemAfterDay;

        DateTime dtBeforeDt = DateTime.Now.Date;
        DateTime dtAfterDt = DateTime.Now.Date;

        objComp = new SpineHREss.HomePageComp();
        DataTable dt = new DataTable();
        DataView dv = new DataView();
        // The same DateTime.Now is passed for both dates, and the date window is applied
        // afterwards through the DataView filters.
        DataTable dtTemp = objComp.getEmpGrpJoininDtl(DateTime.Now, DateTime.Now, Role.ToString(), true);

        if (dtTemp != null)
        {
            if (dtTemp.Rows.Count != 0)
            {
                dv.Table = dtTemp;
                // The bounds are computed only once rows exist, since only the section filters
                // below use them.
                dtBeforeDt = DateTime.Today.Date.AddDays(Bday);
                dtAfterDt = DateTime.Today.Date.AddDays(BdayPlusDays);

                if (dv.Count > 0)
                {
                    // Sections in order: today, past, upcoming
                    for (int section = 0; section < 3; section++)
                    {
                        string heading = "";
                        // Clearing first keeps each section's filter independent of the previous
                        // one.
                        dv.RowFilter = "";
                        if (section == 0)
                        {
                            // The date is embedded as text in the current culture's format, so the
                            // DataView filter parser must read it back in the same culture for the
                            // comparison to work.
                            dv.RowFilter = "groupjoindt ='" + DateTime.Now.Date.ToString() + "'";
                            heading = "Today (";
                        }
                        else if (section == 1)
                        {
                            // dtBeforeDt is turned into text by the same current-culture
                            // conversion as today's date. With today the 10th and a lower bound of
                            // the 7th, rows dated the 7th, 8th and 9th fall here.
                            dv.RowFilter = "groupjoindt >= '" + dtBeforeDt + "' and groupjoindt < '" + DateTime.Now.Date.ToString() + "'";
                            heading = "Past (";
                        }
                        else
                        {
                            // With an upper bound of the 12th, rows dated the 11th and 12th fall
                            // here; today's date is excluded because it has its own section.
                            dv.RowFilter = "groupjoindt > '" + DateTime.Now.Date.ToString() + "' and groupjoindt <= '" + dtAfterDt + "'";
                            heading = "Up Coming (";
                        }
                        // Sorting by name applies within each section after its filter is set, and
                        // a section with no rows emits neither a heading nor a box.
                        dv.Sort = "emp_name asc";
                        if (Conversion.Val(dv.Count + "") > 0)
                        {
                            htmlBuilder.Append("<div class='queBox'>");
                            htmlBuilder.Append("<h3>");
                            htmlBuilder.Append(heading);
                            // The heading ends with the section's row count, for example "Today
                            // (2)".
                            htmlBuilder.Append(dv.Count);
                            htmlBuilder.Append(")</h3>");
                            htmlBuilder.Append("</div>");
                        }

                        if (Conversion.Val(dv.Count + "") > 0)
                        {
                            // One boxContent wrapper holds all rows of a section and is closed
                            // after the row loop.
                            htmlBuilder.Append("<div class='boxContent'>");
                        }

                        for (int i = 0; i < dv.Count; i++)
                        {
                            htmlBuilder.Append("<div class='rowContentEmp'>");
                            htmlBuilder.Append("<div class='leftSection'>");
                            htmlBuilder.Append("<div class='empPhoto'>");
                            htmlBuilder.Append("<img alt='Profile Pic' src='");
                            // A blank photo name is checked first so that no path lookup is made
                            // for it, and the default image is used instead.
                            if (Convert.ToString(dv[i]["photo"]).Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, Convert.ToString(dv[i]["photo"]).Trim())))
                            {
                                htmlBuilder.Append(General.GetImagePath(Spn_Emphoto, Convert.ToString(dv[i]["photo"]).Trim(), ""));
                            }
                            else
                            {
                                htmlBuilder.Append(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", ""));
                            }
                            htmlBuilder.Append("'>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("<div class='rightProfileContent'>");
                            htmlBuilder.Append("<div class='empName'>");
                            // Names are converted to proper case before being encoded, so the
                            // stored capitalisation is not kept.
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dv[i]["emp_name"]), VbStrConv.ProperCase, 0).ToString()));
                            // The designation line appears only when DesigName is non-empty. A
                            // department without a designation is not shown, and a department with
                            // one follows " | ".
                            if (Convert.ToString(dv[i]["DesigName"]) != "")
                            {
                                htmlBuilder.Append("</br>");
                                htmlBuilder.Append(" (<small>");
                                htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[i]["DesigName"])));
                                if (Convert.ToString(dv[i]["Dept"]) != "")
                                {
                                    htmlBuilder.Append(" | " + HttpUtility.HtmlEncode(Convert.ToString(dv[i]["Dept"])));
                                }
                                htmlBuilder.Append("</small>)");
                            }
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                        }

                        if (Conversion.Val(dv.Count + "") > 0)
                        {
                            // Closes the section's boxContent, matching the opening written under
                            // the same count test.
                            htmlBuilder.Append("</div>");
                        }
                    }

                    // The filter is cleared so the Count test below sees every fetched row, not
                    // just the last section's rows.
                    dv.RowFilter = "";
                }
            }
            // Appending "" changes nothing. When rows were fetched but none fell inside a window,
            // the sections wrote nothing and the result is "" as well.
            if (dv.Count == 0)
            {
                htmlBuilder.Append("");
            }
        }
        else
        {
            htmlBuilder.Append("");
        }
        return htmlBuilder.ToString();
    }

    /// <summary>
    /// Builds carousel markup (myCarousel, carousel-inner, indicators) for reward type 2, with one
    /// slide per active employee row across all reward definitions. It returns "" when no row has
    /// IsActive "1".
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string RewardsOld()
    {
        StringBuilder sb = new StringBuilder();
        DataSet dsEmp = new DataSet();
        DataSet rewards = new DataSet();
        SpineHREss.ThoughtDef td = new SpineHREss.ThoughtDef(Convert.ToString(Session["Provider"]));
        string PathEmp = "/EmpPhotoes/";
        string EmpImg = "";
        int ID = 0;
        DataRow dr = null;
        string strTitle = "";
        string strSubHeader = "";
        string isAct = "";

        bool StatusValue = true;
        bool loopActHide = false;
        int loopCount = 0;
        DateTime dtSDt;
        dtSDt = new DateTime();
        // Each row of the first table is a reward definition with StartDate, id, Title and Descp
        // columns.
        rewards = td.GetNewJoinee_RewardDetailsNew(2, true);
        if (rewards != null)
        {
            if (rewards.Tables.Count > 0)
            {
                // Each reward definition triggers its own lookup of employees by id, and only rows
                // with IsActive "1" become slides.
                for (int i = 0; i < rewards.Tables[0].Rows.Count; i++)
                {
                    dr = rewards.Tables[0].Rows[i];
                    // Convert.ToDateTime throws for a null StartDate, which ends the whole call.
                    dtSDt = Convert.ToDateTime(dr["StartDate"]);
                    // Val takes the leading number of the id text, so "" gives 0.
                    ID = Convert.ToInt32(Conversion.Val(Convert.ToString(dr["id"])));
                    strTitle = Convert.ToString(dr["Title"]);
                    strSubHeader = Convert.ToString(dr["Descp"]);
                    // The definition's id selects its employees, with the same other arguments
                    // that Rewards uses.
                    dsEmp = td.GetNewJoinee_RewardsList(2, false, true, General.GetCurrentEmp(), ID);
                    if (dsEmp != null)
                    {
                        if (dsEmp.Tables.Count > 0)
                        {
                            DataTable dt = dsEmp.Tables[0];
                            if (dt.Rows.Count > 0)
                            {
                                // The carousel opening is written while no slide has been placed
                                // yet; loopActHide turns true with the first active slide.
                                if (loopActHide == false)
                                {

                                    sb.Append(" <div class='event_bg'></div>");
                                    sb.Append(" <div id='myCarousel' class='carousel slide' data-ride='carousel'><ol class='carousel-indicators'> ");
                                    if (loopCount == 0)
                                    {
                                        // The placeholder is written only before the first active
                                        // slide. Once all slides are counted, it is replaced with
                                        // one indicator per slide, because the count is not known
                                        // at this point.
                                        sb.Append("####REPLACE_LI_HERE####");
                                    }
                                    sb.Append("</ol>");

                                }
                                // Every active row of this definition becomes a slide, and
                                // inactive rows write nothing.
                                for (int j = 0; j < dt.Rows.Count; j++)
                                {
                                    isAct = Convert.ToString(dt.Rows[j]["IsActive"]);
                                    if (isAct == "1")
                                    {
                                        // Clearing StatusValue records that at least one slide
                                        // exists, which keeps the built markup from being
                                        // discarded at the end.
                                        StatusValue = false;
                                        loopCount += 1;

                                        if (loopActHide == false)
                                        {
                                            sb.Append("<div class='carousel-inner'>");
                                            // Only the first active row gets the "active" class,
                                            // and this also opens carousel-inner. loopActHide
                                            // marks that this has been done.
                                            sb.Append("<div class='item active RR-Mar-top'>");
                                            loopActHide = true;

                                        }
                                        else
                                        {
                                            sb.Append("<div class='item RR-Mar-top' >");

                                        }
                                        sb.Append(" <div class='col-xs-12'><div class='content1'><h5 class='event_title'>");
                                        // The slide heading shows the reward's start month and
                                        // year, for example "Mar - 2024".
                                        sb.Append(dtSDt.ToString("MMM"));
                                        sb.Append(" - ");
                                        sb.Append(dtSDt.Year.ToString());
                                        sb.Append(" </br> ");
                                        // A non-blank Custom Title on the employee row replaces
                                        // the definition's Title, and Custom Description does the
                                        // same for Descp below.
                                        if (Convert.ToString(dt.Rows[j]["Custom Title"]).Trim() == "")
                                        {
                                            sb.Append(HttpUtility.HtmlEncode(strTitle));
                                        }
                                        else
                                        {
                                            sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Custom Title"])));
                                        }
                                        sb.Append("</h5> <div class='row'> <div class='col-xs-12'> <p class='event_content'>");
                                        if (Convert.ToString(dt.Rows[j]["Custom Description"]).Trim() == "")
                                        {
                                            sb.Append(HttpUtility.HtmlEncode(strSubHeader));
                                        }
                                        else
                                        {
                                            sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Custom Description"])));
                                        }
                                        sb.Append("</p> </div> </div><div class='row'><div class='col-xs-9'><h4 class='user_name'>");
                                        sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Name"])));
                                        sb.Append("</h4>");
                                        if (Convert.ToString(dt.Rows[j]["Hide Designation"]) == "No")
                                        {
                                            sb.Append("<h4 class='emp_month'>");
                                            sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Designation"])));
                                            sb.Append("</h4>");
                                        }
                                        sb.Append("</div><div class='col-xs-3'> <div class='div-EventImg'> ");
                                        sb.Append("<img alt='' class='event_user_img' src='");
                                        EmpImg = Convert.ToString(dt.Rows[j]["photo"]);
                                        // Unlike WelcomeNewJoinee, a blank photo name is not
                                        // tested first and goes straight to the existence check.
                                        if (General.CheckFileExists(General.GetUserDataPath(PathEmp, EmpImg)))
                                        {
                                            sb.Append(General.GetImagePath(PathEmp, EmpImg, ""));
                                        }
                                        else
                                        {
                                            sb.Append(General.GetImagePath(PathEmp, "EmpPhoto.jpg", ""));
                                        }
                                        sb.Append("'>");
                                        sb.Append(" </div></div>");
                                        sb.Append(" <div class='col-xs-12'> <p class='event_content'>");
                                        sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Achievement"])));
                                        sb.Append(" </p></div> ");
                                        // Closes the slide's row, content1, col-xs-12 and item
                                        // divs.
                                        sb.Append(" </div></div></div></div>");

                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        // strBody stays "" unless the block below builds it.
        string strBody = "";
        if (loopActHide == true)
        {
            // Closes carousel-inner. The prev and next controls follow, and the last </div> closes
            // myCarousel.
            sb.Append(" </div>");
            sb.Append(" <a class='left carousel-control event_control' href='#myCarousel' data-slide='prev'><span class='glyphicon glyphicon-chevron-left'></span> ");
            sb.Append(" <span class='sr-only'>Previous</span></a><a class='right carousel-control event_control' href='#myCarousel' data-slide='next'> ");
            sb.Append(" <span class='glyphicon glyphicon-chevron-right'></span><span class='sr-only'>Next</span></a></div>   ");


            StringBuilder li = new StringBuilder();
            // There is one indicator per active row, and slide 0 is marked active to match the
            // first item.
            for (int x = 0; x < loopCount; x++)
            {
                li.Append("<li data-target='#myCarousel' data-slide-to='");
                li.Append(x);
                li.Append("'");
                if (x == 0)
                {
                    li.Append("class='active'");
                }
                li.Append("></li> ");
            }
            // The placeholder is written once, so this single replacement puts all indicators into
            // the one list.
            strBody = sb.ToString().Replace("####REPLACE_LI_HERE####", li.ToString());
        }

        // If no row had IsActive "1", the method returns an empty string, even if some markup was
        // built.
        if (StatusValue == true)
        {
            strBody = "";
        }
        return strBody;
    }
    /// <summary>
    /// Builds a sliding card for reward type 2 with prev and next buttons. Each employee row with
    /// IsActive "1", across all reward definitions, becomes one list item, and a hidden field holds
    /// their count.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string Rewards()
    {
        StringBuilder sb = new StringBuilder();
        DataSet dsEmp = new DataSet();
        DataSet rewards = new DataSet();
        SpineHREss.ThoughtDef td = new SpineHREss.ThoughtDef(Convert.ToString(Session["Provider"]));
        string PathEmp = "/EmpPhotoes/";
        string EmpImg = "";
        int ID = 0;
        DataRow dr = null;
        string strTitle = "";
        string strSubHeader = "";
        string isAct = "";
        // StatusValue stays true until at least one row with IsActive "1" is rendered. If it is
        // still true, the markup is cleared and the placeholder block below is returned instead.
        bool StatusValue = true;
        bool loopActHide = false;
        int loopCount = 0;
        DateTime dtSDt;
        dtSDt = new DateTime();
        rewards = td.GetNewJoinee_RewardDetailsNew(2, true);
        if (rewards != null)
        {
            if (rewards.Tables.Count > 0)
            {
                // The card frame and list opening are written as soon as any definition exists,
                // before it is known whether any row is active.
                if (rewards.Tables[0].Rows.Count > 0)
                {
                    sb.Append(" <div class='card-header'> ");
                    sb.Append(" <h5 class='Cardhead'> ");
                    sb.Append("<label id='lblRewardTitle' runat='server'>Rewards And Recognition</label>");
                    sb.Append(" </h5> </div> ");
                    sb.Append(" <div id='slider3' class='card-body'> ");
                    sb.Append("<table style='width: 100%;'> <tr> <td>");
                    sb.Append("<a class='buttons prev' href='#'>&#60;</a>");
                    sb.Append(" </td> <td> ");
                    sb.Append("<div class='viewport'>");
                    // Each active employee row becomes one li here, and the list closes only after
                    // all definitions are processed.
                    sb.Append(" <ul class='users-list clearfix overview'> ");
                    for (int i = 0; i < rewards.Tables[0].Rows.Count; i++)
                    {
                        dr = rewards.Tables[0].Rows[i];
                        dtSDt = Convert.ToDateTime(dr["StartDate"]);
                        ID = Convert.ToInt32(Conversion.Val(Convert.ToString(dr["id"])));
                        strTitle = Convert.ToString(dr["Title"]);
                        strSubHeader = Convert.ToString(dr["Descp"]);
                        // One lookup runs per definition, so n definitions make n calls.
                        dsEmp = td.GetNewJoinee_RewardsList(2, false, true, General.GetCurrentEmp(), ID);
                        if (dsEmp != null)
                        {
                            if (dsEmp.Tables.Count > 0)
                            {
                                DataTable dt = dsEmp.Tables[0];
                                if (dt.Rows.Count > 0)
                                {
                                    for (int j = 0; j < dt.Rows.Count; j++)
                                    {
                                        isAct = Convert.ToString(dt.Rows[j]["IsActive"]);

                                        if (isAct == "1")
                                        {
                                            // loopCount counts the list items and ends up in
                                            // hdnRewardCount.
                                            loopCount += 1;
                                            sb.Append(" <li> ");
                                            StatusValue = false;
                                            sb.Append(" <div class='col-xs-12'><div class='content1'><h5 class='event_title'>");
                                            sb.Append(dtSDt.ToString("MMM"));
                                            sb.Append(" - ");
                                            sb.Append(dtSDt.Year.ToString());
                                            sb.Append(" </br> ");
                                            // A non-blank Custom Title or Custom Description on
                                            // the employee row overrides the definition's Title or
                                            // Descp.
                                            if (Convert.ToString(dt.Rows[j]["Custom Title"]).Trim() == "")
                                            {
                                                sb.Append(HttpUtility.HtmlEncode(strTitle));
                                            }
                                            else
                                            {
                                                sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Custom Title"])));
                                            }
                                            sb.Append("</h5> <div class='row'> <div class='col-xs-12'> <p class='event_content'>");
                                            if (Convert.ToString(dt.Rows[j]["Custom Description"]).Trim() == "")
                                            {
                                                sb.Append(HttpUtility.HtmlEncode(strSubHeader));
                                            }
                                            else
                                            {
                                                sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Custom Description"])));
                                            }
                                            sb.Append("</p> </div> </div>");
                                            sb.Append("<img alt='' class='event_user_img' src='");

                                            EmpImg = Convert.ToString(dt.Rows[j]["photo"]);
                                            // A missing photo file falls back to EmpPhoto.jpg in
                                            // the same folder.
                                            if (General.CheckFileExists(General.GetUserDataPath(PathEmp, EmpImg)))
                                            {
                                                sb.Append(General.GetImagePath(PathEmp, EmpImg, ""));
                                            }
                                            else
                                            {
                                                sb.Append(General.GetImagePath(PathEmp, "EmpPhoto.jpg", ""));
                                            }
                                            sb.Append("'>");
                                            sb.Append("<span class='users-list-name'>");
                                            sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Name"])));
                                            sb.Append("</span>");
                                            sb.Append("<span class='users-list-name'><small>");
                                            if (Convert.ToString(dt.Rows[j]["Hide Designation"]) == "No")
                                            {
                                                sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Designation"])));
                                            }
                                            // The " | " separator is written only when a
                                            // designation was actually shown before the
                                            // department.
                                            if (Convert.ToString(dt.Rows[j]["dept"]) != "" && Convert.ToString(dt.Rows[j]["Hidedept"]) == "No")
                                            {
                                                if (Convert.ToString(dt.Rows[j]["Hide Designation"]) == "No" && Convert.ToString(dt.Rows[j]["Designation"]) != "")
                                                {
                                                    sb.Append(" | ");
                                                }
                                                // For example, with Designation hidden and Dept
                                                // "Sales" shown, only "Sales" appears; with both
                                                // shown, the result is "Engineer | Sales".
                                                sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["dept"])));
                                            }
                                            sb.Append("</small></span>");

                                            sb.Append(" <div class='col-xs-12'> <p class='event_content'>");
                                            sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[j]["Achievement"])));
                                            sb.Append(" </p> ");
                                            sb.Append("</div>");
                                            // Closes content1 and the col-xs-12 opened at the top
                                            // of the item, before the li closes.
                                            sb.Append("</div></div>");
                                            sb.Append(" </li> ");
                                        }
                                    }
                                }
                            }
                        }
                    }
                    sb.Append(" </ul> ");
                    sb.Append(" </div> ");
                    sb.Append(" </td> ");
                    sb.Append(" <td> ");
                    sb.Append("<a class='buttons next' href='#'>&#62;</a>");
                    sb.Append(" </td> ");
                    sb.Append(" </tr> </table> ");
                    // hdnRewardCount carries the number of rendered slides, and the fallback block
                    // sets it to 0.
                    sb.Append("<input type='hidden' id='hdnRewardCount' name='hdnRewardCount' Value='");
                    // For example, three active rows give Value='3'.
                    sb.Append(loopCount.ToString());
                    sb.Append("' />");
                    sb.Append(" </div> ");
                }
            }
        }

        if (StatusValue == true)
        {
            // Clearing drops the frame that was written when definitions existed but none had an
            // active row, so that case also reaches the fallback.
            sb.Clear();
        }
        // This fallback block keeps the header and the hidden count field present even when there
        // are no rewards to show.
        if (sb.ToString() == "")
        {
            sb.Append("");
            sb.Append(" <div class='card-header'> ");
            sb.Append(" <h5 class='Cardhead'>");
            sb.Append("<label id='lblRewardTitle1' runat='server'>Rewards And Recognition</label>");
            sb.Append(" </h5> ");
            // The fallback label uses the id lblRewardTitle1 rather than lblRewardTitle.
            sb.Append("<input type='hidden' id='hdnRewardCount' name='hdnRewardCount' Value='0' />");
            sb.Append(" </div> ");
            sb.Append(" <div id='slider3' class='card-body'> ");
            sb.Append("<div style='text-align: left;'>Details Not Available</div> ");
            sb.Append("</div>");
        }
        string strBody = "";
        strBody = sb.ToString();
        return strBody;
    }
    /// <summary>
    /// Returns "hours.minutes" with the minutes unpadded, so a span of 2 h 5 min gives "2.5" and 2
    /// h 50 min gives "2.50". Only the Hours, Minutes and Seconds components are read, so whole
    /// days in the span are not counted. If either date fails to parse, the result is "".
    /// </summary>
    private string CalcWorkingHrs(string sFromDt, string sToDt)
    {

        DateTime FromDt;
        DateTime ToDt;
        string TotHrs = "";
        // Both strings are parsed with the current culture. If either fails, the method returns ""
        // without computing anything.
        if (DateTime.TryParse(sFromDt, out FromDt) && DateTime.TryParse(sToDt, out ToDt))
        {
            TimeSpan ts = ToDt - FromDt;
            // When the span is negative (the To date is earlier), it is flipped so the components
            // below read as positive.
            if (ts < TimeSpan.Zero)
            { ts = ts.Negate(); }

            int Hrs = 0;
            int Mins = 0;
            int Secs = 0;

            // After the span is flipped, its components are not negative, so each check only skips
            // zero values, which the initial 0 already holds.
            if (ts.Hours > 0)
            { Hrs = ts.Hours; }

            if (ts.Minutes > 0)
            { Mins = ts.Minutes; }

            if (ts.Seconds > 0)
            { Secs = ts.Seconds; }

            // Seconds are computed but never appear in the result.
            TotHrs = Hrs + "." + Mins;
        }
        // For example, 09:00 to 17:30 gives "8.30", and a span of 1 day 3 hours gives "3.0".
        return TotHrs;
    }

}
