/*
 * Web-service methods that build HTML fragments for a home page and return them as strings, plus
 * two checks that return plain flags. HomePageInit1 reads one layout table of rows and turns it
 * into a grid of panels, and FillWebPoll reads the same source to report whether a poll panel is
 * visible. The news, new-joinee and thought methods each load their rows from HomePageComp and
 * wrap every row in markup. EmployeeAnniversaryList builds a filter from the session user's setup
 * and employee data, then keeps the rows that match today. htmlBuilder, objWebsetup and objComp
 * are class members that a method reassigns before it uses them, so no builder content carries
 * over between calls.
 */
using System;
using SpineCommon;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Linq;
using System.Collections.Generic;
using System.Text;
using System.Web.Services;
using System.Web.Script.Serialization;
using System.Web.Script.Services;
using System.Data.SqlClient;
using Microsoft.VisualBasic;

public partial class SpnStarService : System.Web.Services.WebService {

    [WebMethod(EnableSession = true)]
    public string HomePageInit1() {
        // Only table 0 of the setup data set is read; each row describes one panel with RowPos,
        // RowSpan, ColSpan, DivWidth, DivHeight, divid and Topictitle.
        DataSet dsData = null;
        // dv walks every row in table order to emit the cells, while dv1 is only used to total the
        // widths of the first row.
        DataView dv = new DataView();
        DataView dv1 = new DataView();
        // last holds the RowPos of the previous row; it starts at 0, so a row whose RowPos is 0
        // never counts as the start of a new row.
        int i = 0, last = 0, rowcount = 0;
        htmlBuilder = new StringBuilder();

        double width = 0;

        objWebsetup = new HRUserSetup.WebSetUp();
        dsData = objWebsetup.HomePageNewSetup();

        if (dsData != null) {
            dv.Table = dsData.Tables[0];
            dv1.Table = dsData.Tables[0];
            // Only row 1 is summed, because the outer table's width is taken to be the total width
            // of its first row of panels.
            dv1.RowFilter = "RowPos=1";
            dv1.RowStateFilter = System.Data.DataViewRowState.CurrentRows;
            for (i = 0; i < dv1.Count; i++) {
                if (dv1[i]["DivWidth"] != DBNull.Value) {
                    // Conversion.Val reads the leading number of the text and gives 0 if there is
                    // none, so a bad value adds nothing; for example, widths 300 and 250 give a
                    // table width of 550px.
                    width += Conversion.Val(dv1[i]["DivWidth"] + "");
                }
            }
            // Clearing the filter here has no effect on dv, which was never filtered and is the
            // view the loop reads.
            dv1.RowFilter = "";
            dv1.RowStateFilter = System.Data.DataViewRowState.CurrentRows;
            htmlBuilder.Append("<table id='tabMain' style='z-index:990;' border='0' cellpadding='2' cellspacing='0' style='width:" + width + "px;'>");
            // Rows are grouped by position in table order, not by sorting, so panels that share a
            // RowPos must be next to each other in the table to land in one table row.
            for (i = 0; i < dv.Count; i++) {
                // A change in RowPos closes the previous table row (except before the first row)
                // and opens a new one with id "row" plus the position; rows with the same RowPos
                // fall to the else branch and only add another cell.
                if (last != Convert.ToInt32(dv[i]["RowPos"])) {
                    if (i != 0) {
                        htmlBuilder.Append("</tr>");
                    }
                    htmlBuilder.Append("<tr id=row");
                    htmlBuilder.Append(Convert.ToInt32(dv[i]["RowPos"]));
                    htmlBuilder.Append(">");
                    htmlBuilder.Append("<td ");

                    // A span of 0 leaves the attribute out, so the browser uses its default span
                    // of 1.
                    if (Convert.ToInt32(dv[i]["RowSpan"]) != 0) {
                        htmlBuilder.Append(" RowSpan=");
                        htmlBuilder.Append(Convert.ToInt32(dv[i]["RowSpan"]));
                    }
                    if (Convert.ToInt32(dv[i]["ColSpan"]) != 0) {
                        htmlBuilder.Append(" ColSpan=");
                        htmlBuilder.Append(Convert.ToInt32(dv[i]["ColSpan"]));
                    }
                    htmlBuilder.Append(" Style='");
                    htmlBuilder.Append("width:");
                    // DivWidthValue turns a null width into 0, so the cell style still gets a
                    // number.
                    htmlBuilder.Append(DivWidthValue(dv[i]));
                    htmlBuilder.Append("px; height:");
                    htmlBuilder.Append(Convert.ToInt32(dv[i]["DivHeight"]));
                    htmlBuilder.Append(@"px; text-align:left; vertical-align:top;'>");
                    // Every id below ends in the row's divid, which keeps the panels apart; for
                    // example, with DivWidth 300 and DivHeight 200 the content cell is 180px high,
                    // the viewport is 275px wide and the inner overview div is 272px wide. The
                    // overview div, whose id is just divid, starts out holding only a loading
                    // image.
                    htmlBuilder.Append(" " +
                       "<table id=itemTab" + Convert.ToString(dv[i]["divid"]) + " border='0' cellpadding='0' cellspacing='0' style='width:100%;'>" +
                       "<tr><td class='SpineTD'  style='color:white; height: 34px;' id=head" + Convert.ToString(dv[i]["divid"]) + " >" + Convert.ToString(dv[i]["Topictitle"]) + "</td></tr>" +
                       "<tr><td class='UboxLine' style='text-align:center; vertical-align:middle; height:" + (Convert.ToInt32(dv[i]["DivHeight"]) - 20) + "px;' id=TDCont" + Convert.ToString(dv[i]["divid"]) + ">" +
                       "<div class='dvscrollbar1' id='dvscrollbar" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvscrollbar' id='scrollbar" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvtrack' id='dvtrack" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvthumb' id='dvthumb" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvend'></div></div></div></div>" +
                       "<div class='dvviewport' style='height:" + Convert.ToInt32(dv[i]["DivHeight"]) + "px; width:" + (DivWidthValue(dv[i]) - 25) + "px'>" +
                       "<div class='dvoverview' style='text-align:center; vertical-align:middle; height:" + Convert.ToInt32(dv[i]["DivHeight"]) + "px; width:" + (DivWidthValue(dv[i]) - 28) + "px' id=" + Convert.ToString(dv[i]["divid"]) + ">" +
                       "<img id=b" + Convert.ToString(dv[i]["divid"]) + " src='Images/ajax-loader.gif' width='32px' height='32px' />" +
                       "</div></div></div></td></tr></table>"
                   );
                    // The else branch below emits the same cell markup, differing only in
                    // whitespace, for panels that continue the current row.
                    htmlBuilder.Append("</td>");

                    last = Convert.ToInt32(dv[i]["RowPos"]);
                }
                else {
                    htmlBuilder.Append("<td");
                    if (Convert.ToInt32(dv[i]["RowSpan"]) != 0) {
                        htmlBuilder.Append(" RowSpan=");
                        htmlBuilder.Append(Convert.ToInt32(dv[i]["RowSpan"]));
                    }
                    if (Convert.ToInt32(dv[i]["ColSpan"]) != 0) {
                        htmlBuilder.Append(" ColSpan=");
                        htmlBuilder.Append(Convert.ToInt32(dv[i]["ColSpan"]));
                    }
                    htmlBuilder.Append(" Style='width:");
                    htmlBuilder.Append(DivWidthValue(dv[i]));
                    htmlBuilder.Append("px; height:");
                    htmlBuilder.Append(Convert.ToInt32(dv[i]["DivHeight"]));
                    htmlBuilder.Append("px; text-align:left; vertical-align:top;'>");
                    htmlBuilder.Append(" " +
                       "<table id=itemTab" + Convert.ToString(dv[i]["divid"]) + " border='0' cellpadding='0' cellspacing='0' style='width:100%;'>" +
                       "<tr><td class='SpineTD'  style='color:white;   height: 34px;' id=head" + Convert.ToString(dv[i]["divid"]) + " >" + Convert.ToString(dv[i]["Topictitle"]) + "</td></tr>" +
                       "<tr><td class='UboxLine' style='text-align:center; vertical-align:middle; height:" + (Convert.ToInt32(dv[i]["DivHeight"]) - 20) + "px;' id=TDCont" + Convert.ToString(dv[i]["divid"]) + ">" +
                       "<div class='dvscrollbar1' id='dvscrollbar" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvscrollbar' id='scrollbar" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvtrack' id='dvtrack" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvthumb' id='dvthumb" + Convert.ToString(dv[i]["divid"]) + "'>" +
                       "<div class='dvend'></div></div></div></div>" +
                       "<div class='dvviewport' style='height:" + Convert.ToInt32(dv[i]["DivHeight"]) + "px; width:" + (DivWidthValue(dv[i]) - 25) + "px'>" +
                       "<div class='dvoverview' style='text-align:center; vertical-align:middle; height:" + Convert.ToInt32(dv[i]["DivHeight"]) + "px; width:" + (DivWidthValue(dv[i]) - 28) + "px' id=" + Convert.ToString(dv[i]["divid"]) + ">" +
                       "<img id=b" + Convert.ToString(dv[i]["divid"]) + " src='Images/ajax-loader.gif' width='32px' height='32px' />" +
                       "</div></div></div></td></tr></table>"
                   );
                    htmlBuilder.Append("</td>");
                }
            }
            // Once the loop finishes, i equals dv.Count, so this adds the closing row tag every
            // time, even when there were no rows.
            if (i == dv.Count) {
                htmlBuilder.Append("</tr>");
            }
      
            htmlBuilder.Append("</table>");
        }

        // If the setup returned null, no table is built and the result is an empty string.
        return htmlBuilder.ToString();
    }

    /// <summary>
    /// Gives a panel width as an integer, using 0 when the column is DBNull; a value that does not
    /// convert makes Convert.ToInt32 throw.
    /// </summary>
    private static int DivWidthValue(DataRowView row) {
        return row["DivWidth"] == DBNull.Value ? 0 : Convert.ToInt32(row["DivWidth"]);
    }

    /// <summary>
    /// Returns "true" when at least one row has TopicName 'Poll' and IsVisible 1; a null data set,
    /// an empty table or no match all return an empty string.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillWebPoll() {
        DataSet dsData = null;
        DataView dv = new DataView();
        int i = 0;

        objWebsetup = new HRUserSetup.WebSetUp();
        dsData = objWebsetup.HomePageNewSetup();
        if (dsData != null) {
            if (dsData.Tables[0].Rows.Count > 0) {
                dv.Table = dsData.Tables[0];
                dv.RowFilter = "TopicName='Poll' and IsVisible=1";
                if (dv.Count > 0) {
                    return "true";
                }
                else {
                    return "";
                }
            }
            else {
                return "";
            }
        }
        else {
            return "";
        }
    }

    /// <summary>
    /// Builds a list of the session employee's category "D" documents. A row is shown only when its
    /// IsVisible text is anything other than "1", and, if both event dates are set, only when today
    /// falls within them, ends included.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillDailyNews() {
        DataSet ds;
        StringBuilder bssb = new StringBuilder();
        DateTime begnewdt = new DateTime();
        DateTime endnewdt = new DateTime();
        // visbl records whether any item was made visible; if none was, the whole result is
        // cleared at the end.
        bool visbl = false;

        objComp = new SpineHREss.HomePageComp();
        // The session's empcode goes through Convert.ToInt32, so a missing value becomes 0 and a
        // non-numeric value throws.
        ds = objComp.CompanyPolicyDocs("D", "", Convert.ToInt32(Session["empcode"]));

        bssb.Append("");
        if (ds != null) {
            if (ds.Tables[0].Rows.Count > 0) {
                bssb.Append("<div class='PolText'>");
                bssb.Append("<ul>");
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++) {
                    if (ds.Tables[0].Rows[i]["IsVisible"].ToString() != "1") {
                        // Each item starts out hidden; it is switched to visible below only after
                        // its date check passes.
                        bssb.Append("<li class='anno' style='display:none'>");
                        if (Convert.ToString(ds.Tables[0].Rows[i]["EventStartDate"] + "") != "" && Convert.ToString(ds.Tables[0].Rows[i]["EventEndDate"]) != "") {
                            begnewdt = Convert.ToDateTime(ds.Tables[0].Rows[i]["EventStartDate"]);
                            endnewdt = Convert.ToDateTime(ds.Tables[0].Rows[i]["EventEndDate"]);
                            // For example, with a start of the 1st, an end of the 10th and today
                            // the 5th, the row is shown; on the 11th, continue skips the row,
                            // leaving its hidden li opening in the output with nothing after it.
                            if (begnewdt != DateTime.MinValue && endnewdt != DateTime.MinValue) {
                                if (begnewdt > DateTime.Today || DateTime.Today > endnewdt) continue;
                            }
                        }
                        // The builder now ends in the text none'> from the li just added, so a
                        // replace limited to the last 6 characters changes only that item's
                        // display:none to display:block.
                        bssb.Replace("none", "block", bssb.Length - 6, 6);

                        bssb.Append("&nbsp;&nbsp;");
                        // A row with a DocUrl becomes a link in a new tab to the download URL
                        // built from Spn_Docs; a row without one shows its title as plain text.
                        // Either way the title is HTML-encoded.
                        if (Convert.ToString(ds.Tables[0].Rows[i]["DocUrl"] + "") != "") {
                            bssb.Append("<a href='");
                            bssb.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(ds.Tables[0].Rows[i]["DocUrl"] + ""), "", "", true));
                            bssb.Append("' target='_blank' >");
                            bssb.Append(HttpUtility.HtmlEncode(Convert.ToString(ds.Tables[0].Rows[i]["DocTitle"] + "")));
                            bssb.Append("</a>");
                        }
                        else {
                            bssb.Append("<span style='font-size: 8pt; font-family: Verdana'>");
                            bssb.Append(HttpUtility.HtmlEncode(Convert.ToString(ds.Tables[0].Rows[i]["DocTitle"] + "")));
                            bssb.Append("</span>");
                        }
                        bssb.Append("<p style='text-align: justify;'>");
                        // AddEmpTCode receives the description before it is added to the
                        // paragraph.
                        bssb.Append(AddEmpTCode(Convert.ToString(ds.Tables[0].Rows[i]["DocDesc"] + "")));
                        bssb.Append("</p>");
                        bssb.Append("</li>");
                        visbl = true;
                    }
                }
                bssb.Append("</ul>");
                bssb.Append("</div>");
            }
        }
        // Clearing the builder removes the ul wrapper too, so a list with no visible items returns
        // an empty string.
        if (visbl == false) {
            bssb.Clear();
        }
        return bssb.ToString();
    }

    /// <summary>
    /// Builds the same "D" documents as a scrolling marquee table; every row is included, with no
    /// IsVisible or date check.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillDailyNews1() {
        DataSet ds;
        StringBuilder bssb = new StringBuilder();
        objComp = new SpineHREss.HomePageComp();
        ds = objComp.CompanyPolicyDocs("D", "", Convert.ToInt32(Session["empcode"]));

        bssb.Append("");
        if (ds != null) {
            if (ds.Tables[0].Rows.Count > 0) {
                bssb.Append("<MARQUEE id='marquee' name='marquee' direction='up' scrollamount='3' scrolldelay='100'  ><table id='news' style='width: 100%' onMouseover='marquee.stop();' onMouseout='marquee.start();' >");
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++) {
                    // This non-breaking space is added once per row, outside the tr elements.
                    bssb.Append("&nbsp;&nbsp;");
                    // The title row with its download link is added only when DocUrl is not empty,
                    // but the description row and the 14px spacer row are added for every
                    // document.
                    if (Convert.ToString(ds.Tables[0].Rows[i]["DocUrl"] + "") != "") {
                        bssb.Append("<tr>");
                        bssb.Append("<td colspan=2 width='100%' style=' border-bottom: silver 1px solid;'>");
                        bssb.Append("<a href='");
                        bssb.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(ds.Tables[0].Rows[i]["DocUrl"] + ""), "", "", true));
                        bssb.Append("' target='_blank' >");
                        bssb.Append("<strong><span style='font-size: 8pt; font-family: Verdana'>");
                        bssb.Append(HttpUtility.HtmlEncode(Convert.ToString(ds.Tables[0].Rows[i]["DocTitle"] + "")));
                        bssb.Append("</span></strong></a>");
                        bssb.Append("</td>");
                        bssb.Append("</tr>");
                    }
                    bssb.Append("<tr>");
                    bssb.Append("<td colspan=2 width='100%' ");
                    bssb.Append("<p style='text-align: justify;'>");
                    // The description is added exactly as stored, without HTML encoding.
                    bssb.Append(Convert.ToString(ds.Tables[0].Rows[i]["DocDesc"] + ""));
                    bssb.Append("</p>");
                    bssb.Append("</td>");
                    bssb.Append("</tr>");
                    bssb.Append("<tr>");
                    bssb.Append("<td colspan=2 width='100%' style='height:14px;'>&nbsp;");
                    bssb.Append("</td>");
                    bssb.Append("</tr>");
                }
                bssb.Append("</table></MARQUEE>");
            }
        }
        return bssb.ToString();
    }

    /// <summary>
    /// Lists category "N" documents as a title link row followed by a description row; every row
    /// gets a link, even when its DocUrl is empty.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillNewJoineeDocsOld() {
        DataSet ds;
        StringBuilder bssb = new StringBuilder();

        int i = 0;

        objComp = new SpineHREss.HomePageComp();
        ds = objComp.CompanyPolicyDocs("N", "", Convert.ToInt32(Session["empcode"]));

        bssb.Append("");

        if (ds != null) {
            if (ds.Tables[0].Rows.Count > 0) {
                bssb.Append("<table id='newJoinDoc' style='width: 100%'>");

                for (i = 0; i < ds.Tables[0].Rows.Count; i++) {
                    bssb.Append("<tr >");
                    bssb.Append("<td colspan=2 width='100%' style='height:14px' style=' border-bottom: silver 1px solid;'>");
                    bssb.Append("<a href='");
                    bssb.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(ds.Tables[0].Rows[i]["DocUrl"] + ""), "", "", true));
                    bssb.Append("' target='_blank' >");
                    bssb.Append("<strong><span style='font-size: 8pt; font-family: Verdana'>");
                    bssb.Append(HttpUtility.HtmlEncode(Convert.ToString(ds.Tables[0].Rows[i]["DocTitle"] + "")));
                    bssb.Append("</span></strong></a>");
                    bssb.Append("</td>");
                    bssb.Append("</tr>");
                    bssb.Append("<tr >");
                    bssb.Append("<td colspan=2 width='100%' style='height:14px'>");
                    bssb.Append("<p style='text-align: justify'>");
                    bssb.Append(Convert.ToString(ds.Tables[0].Rows[i]["DocDesc"] + ""));
                    bssb.Append("</p>");
                    bssb.Append("</td>");
                    bssb.Append("</tr>");
                }
                bssb.Append("</table>");
            }
        }
        return bssb.ToString();
    }

    /// <summary>
    /// Returns true only when ValidateHRMobile, given the session ModuleKey, sets at least one of
    /// the leave, mishr or reim flags and the session UserType list contains the type 3.
    /// </summary>
    [WebMethod(EnableSession = true)]
    [ScriptMethod]
    public bool CheckHRRole() {
        SelmeZo.SelmeZo objEssData = new SelmeZo.SelmeZo();
        objEssData.ValidateHRMobile(Convert.ToString(Session["ModuleKey"]));
        if (objEssData.leave || objEssData.mishr || objEssData.reim) {
            string UserType = Convert.ToString(Session["UserType"]);
            // Putting commas around the list makes the Contains test match only a whole entry:
            // "2,3" becomes ",2,3," and matches, while "13" becomes ",13," and does not.
            UserType = "," + UserType + ",";
            if (UserType.Contains(",3,")) {
                return true;
            }
            else {
                return false;
            }
        }
        else {
            return false;
        }
    }

    /// <summary>
    /// Gets the thought for today's day and month and puts it inside quote icons in an info-box
    /// card; the text is added without encoding.
    /// </summary>
    [WebMethod(EnableSession = true)]
     public string FillThought() {
        htmlBuilder = new StringBuilder();
        string thoughtDesc = "";
        objComp = new SpineHREss.HomePageComp();
        thoughtDesc = objComp.ThoughtToday(System.DateTime.Now.Day, System.DateTime.Now.Month);
        htmlBuilder.Append(" <div class='colmob'> ");
        htmlBuilder.Append(" <div class='info-box mb-3'> ");
        htmlBuilder.Append(" <div id='divthought' class='info-box-content'> ");
        htmlBuilder.Append(" <span class='fa fa-quote-left info-box-text' style='font-style: italic;'></span> ");
        htmlBuilder.Append(" <span class='info-box-number' style='font-size: 14px;'>" + thoughtDesc + " </span> ");
        htmlBuilder.Append(" <span class='fa fa-quote-right info-box-text text-right' style='font-style: italic; margin-right: 10px;'></span> ");
        htmlBuilder.Append(" </div> ");
        htmlBuilder.Append(" </div> ");
        htmlBuilder.Append(" </div> ");
        return htmlBuilder.ToString();
    }

    /// <summary>
    /// Gets the same day-and-month thought as FillThought but wraps it in literal double quotes
    /// inside a full-size grey table cell.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillThought1() {
        StringBuilder bfsb = new StringBuilder();
        string thought = "";
        objComp = new SpineHREss.HomePageComp();
        thought = objComp.ThoughtToday(System.DateTime.Now.Day, System.DateTime.Now.Month);

        bfsb.Append("<table id='DayThought' style='width: 100%; height: 100%;");
        bfsb.Append("background-color: #D8D8D8'>");
        bfsb.Append("<tr>");
        bfsb.Append("<td style='font-size: 2.5em; color: #242222; text-align: center; vertical-align: middle;'>\"");
        bfsb.Append(thought);
        bfsb.Append("\"</td>");
        bfsb.Append("</tr>");
        bfsb.Append("</table>");

        return bfsb.ToString();
    }

    /// <summary>
    /// Returns a card listing at most five employees whose work anniversary falls today. If nothing
    /// matches, it returns a placeholder card, but it returns an empty string when the source table
    /// has no rows.
    /// </summary>
    [WebMethod(EnableSession = true)]
    [ScriptMethod]
    public string EmployeeAnniversaryList() {
        DataSet dsData = null;
        DataView dvData = new DataView();
        DataView dv = new DataView();
        // DispRow limits how many entries are drawn; count keeps the full number of matches, which
        // decides whether a View All link is shown.
        int DispRow = 5;
        int count = 0;
        int mDay = 0;
        StringBuilder filterData = new StringBuilder();
        htmlBuilder = new StringBuilder();

        // Both setup objects are built from the session Provider; the web-user setup supplies the
        // Bday* scope flags and WorkAnvYears read below.
        HRUserSetup.PayslipUserSetUp objWebuserSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        objWebuserSetup.GetOtherWebUserSetup();
        HRUserSetup.WebSetUp objHRwebSetup = new HRUserSetup.WebSetUp(Convert.ToString(Session["Provider"]));
        objHRwebSetup.ReturnWebSetup();

        SpineHREss.EmpInfo objEmpInfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
        // Loads the current employee's grade, branch, department and unit IDs, which narrow the
        // list when the viewer is a self-service user.
        objEmpInfo.CallFill_EmpInfo(General.GetCurrentEmp());

        int IsOthers = 0;
        bool IsSelf = true;
        List<int> dk = null;
        if (Convert.ToString(Session["UserType"]).Trim() != string.Empty) {
            // UserType is a comma-separated list of integers; int.Parse throws on any entry that
            // is not a number, including an empty one from a trailing comma.
            dk = Convert.ToString(Session["UserType"]).Trim().Split(',').Select(n => int.Parse(n)).ToList();
            if (dk != null) {
                // Find returns the first type above 1, or 0 when there is none, so "1" leaves
                // IsSelf true while "1,3" gives 3 and makes IsSelf false; only self users get the
                // scope filter.
                IsOthers = dk.Find(x => x > 1);
                if (IsOthers > 1) {
                    IsSelf = false;
                }
            }
        }

        if (IsSelf) {
            // Each scope flag set to "Y" adds an SQL condition on the employee's own value, but
            // only when that value is present. Text values have their quotes doubled, so O'Neil
            // becomes O''Neil inside the literal.
            if (Convert.ToString(objWebuserSetup.BdaySlfGrade ?? "") == "Y" && Convert.ToString(objEmpInfo.Grade ?? "").Trim() != string.Empty) {
                filterData.Append(" and empinfo.gr_code='");
                filterData.Append(Convert.ToString(objEmpInfo.Grade ?? "").Trim().Replace("'", "''"));
                filterData.Append("'");
            }
            if (Convert.ToString(objWebuserSetup.BdaySlfBranch ?? "") == "Y" && Convert.ToString(objEmpInfo.Branch ?? "").Trim() != string.Empty) {
                filterData.Append(" and empinfo.br_code='");
                filterData.Append(Convert.ToString(objEmpInfo.Branch ?? "").Trim().Replace("'", "''"));
                filterData.Append("'");
            }
            if (Convert.ToString(objWebuserSetup.BdaySlfDept ?? "") == "Y" && Convert.ToString(objEmpInfo.Dept ?? "").Trim() != string.Empty) {
                filterData.Append(" and empinfo.dept='");
                filterData.Append(Convert.ToString(objEmpInfo.Dept ?? "").Trim().Replace("'", "''"));
                filterData.Append("'");
            }
            // Numeric IDs go through Conversion.Val and are added only when greater than 0; they
            // are written unquoted.
            if (Convert.ToString(objWebuserSetup.BdaySlfDivision ?? "") == "Y" && Conversion.Val(objEmpInfo.DivisionId + "") > 0) {
                filterData.Append(" and empinfo.divisionid=");
                filterData.Append(Conversion.Val(objEmpInfo.DivisionId + ""));
            }
            if (Convert.ToString(objWebuserSetup.BdaySlfUnit ?? "") == "Y" && Conversion.Val(objEmpInfo.UnitId + "") > 0) {
                filterData.Append(" and empinfo.Unitid=");
                filterData.Append(Conversion.Val(objEmpInfo.UnitId + ""));
            }
            if (Convert.ToString(objWebuserSetup.BdaySlfCategory ?? "") == "Y" && Conversion.Val(objEmpInfo.CategoryId + "") > 0) {
                filterData.Append(" and empinfo.Categoryid=");
                filterData.Append(Conversion.Val(objEmpInfo.CategoryId + ""));
            }
            if (Convert.ToString(objWebuserSetup.BdaySlfGroup ?? "") == "Y" && Conversion.Val(objEmpInfo.GroupId + "") > 0) {
                filterData.Append(" and empinfo.Groupid=");
                filterData.Append(Conversion.Val(objEmpInfo.GroupId + ""));
            }

        }

        objComp = new SpineHREss.HomePageComp();
        // The filter string starts with " and", so it is added to a condition that
        // EmpAnniversaryDayReminders builds itself; an empty filter leaves it unchanged.
        dsData = objComp.EmpAnniversaryDayReminders(filterData.ToString());
        if (dsData != null) {
            if (dsData.Tables[0].Rows.Count == 0) {
                return "";
            }

            // mDay is the month followed by a two-digit day, while the month itself is not padded:
            // 5 March gives 305, and 25 December gives 1225.
            if (Convert.ToString(DateTime.Now.Day).Length != 1) {
                mDay = Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + Convert.ToString(DateTime.Now.Day));
            }
            else {
                mDay = Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + "0" + Convert.ToString(DateTime.Now.Day));
            }

            System.Data.DataTable dtBday;
            System.Data.DataView dvBday;
            string strFilter, workAnvYears;
            dtBday = dsData.Tables[0];
            dvBday = new System.Data.DataView(dtBday);

            // Rows are kept only when at least one year is completed and their mDay, converted to
            // an integer, equals today's value.
            strFilter = "NoOfYear > 0 and Convert(mDay, 'System.Int32') =" + mDay.ToString();
            workAnvYears = Convert.ToString(objWebuserSetup.WorkAnvYears ?? "");
            if (workAnvYears != string.Empty) {
                // Empty entries are removed from the year list before it becomes an IN list, so
                // "1,,5," becomes "1,5" and only 1- and 5-year anniversaries remain; an empty
                // setting adds no year condition.
                workAnvYears = string.Join(",", workAnvYears.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries));
                strFilter = strFilter + " And NoOfYear in (" + workAnvYears + ")";
            }
            dvBday.RowFilter = strFilter;

            // ToTable copies the filtered rows into a new table, so count and the loop below only
            // see the matches.
            dvData.Table = dvBday.ToTable();


            count = dvData.Table.Rows.Count;


            if (dvData.Count == 0) {
            }
            else {
                htmlBuilder.Append(" <div class='card-header'> ");
                htmlBuilder.Append(" <h5 class='Cardhead'> ");
                htmlBuilder.Append("<label id='lblWATitle' runat='server'>Work Anniversary</label>");
                if (count > DispRow) {
                    htmlBuilder.Append("<a href='WorkAnniversaryList.aspx'>");
                    htmlBuilder.Append("<small>View All</small> </a>");
                }
                htmlBuilder.Append(" </h5> ");
                htmlBuilder.Append(" </div> ");


                for (int i = 0; i < dvData.Count; i++) {
                    htmlBuilder.Append("<div class='boxContent'>");
                    htmlBuilder.Append("<div class='rowContentEmp'>");
                    htmlBuilder.Append("<div class='leftSection'>");
                    htmlBuilder.Append("<div class='empPhoto'>");
                    htmlBuilder.Append("<img alt='Profile Pic' src='");
                    // The stored photo is used only when its name is not blank and the file exists
                    // under the employee photo path; otherwise the default EmpPhoto.jpg image is
                    // shown.
                    if (Convert.ToString(dvData[i]["photo"] + "").Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, Convert.ToString(dvData[i]["photo"] + "").Trim()))) {
                        htmlBuilder.Append(General.GetImagePath(Spn_Emphoto, Convert.ToString(dvData[i]["photo"] + "").Trim(), ""));
                    }
                    else {
                        htmlBuilder.Append(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", ""));
                    }
                    htmlBuilder.Append("' /> </div></div> <div class='rightProfileContent'>");
                    htmlBuilder.Append("<div class='rightContentRow' ><div class='empName'>");
                    // The name is converted to proper case before encoding, so "JOHN SMITH" shows
                    // as "John Smith".
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dvData[i]["emp_name"] + ""), Microsoft.VisualBasic.VbStrConv.ProperCase).ToString()));
                    htmlBuilder.Append(" - ");
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvData[i]["emp_t_code"] + "")));
                    htmlBuilder.Append("</div></div><div class='rightContentRow'>");
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvData[i]["DesigName"] + "")));
                    // The separator appears only when both the designation and the department are
                    // non-blank, so a single value is never followed by a stray bar.
                    if (Convert.ToString(dvData[i]["DesigName"] + "").Trim() != "" && Convert.ToString(dvData[i]["dept"]+"").Trim()!="") {
                        htmlBuilder.Append(" | ");
                    }
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvData[i]["dept"] + "")));

                    htmlBuilder.Append("</div><div class='rightContentRow'>Completed Years : ");
                    htmlBuilder.Append(Convert.ToString(dvData[i]["NoOfYear"] + ""));
                    htmlBuilder.Append(" Years </div>");
                    htmlBuilder.Append(" <div class='rightContentRow'> ");
                    // Today is labelled "Today". Yesterday is labelled "Yesterday" only when
                    // RemDate's month equals the current month, so a date in the previous month is
                    // shown as month and day, for example "Mar-31".
                    if (Convert.ToDateTime(dvData[i]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(dvData[i]["RemDate"]).Day == DateTime.Now.Day) {
                        htmlBuilder.Append("Today");
                    }
                    else if (Convert.ToDateTime(dvData[i]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(dvData[i]["RemDate"]).Day == DateTime.Now.AddDays(-1).Day) {
                        htmlBuilder.Append("Yesterday");
                    }
                    else {
                        htmlBuilder.Append(DateAndTime.MonthName(Convert.ToDateTime(dvData[i]["RemDate"]).Month, true));
                        htmlBuilder.Append("-");
                        htmlBuilder.Append(Convert.ToDateTime(dvData[i]["RemDate"]).Day.ToString());
                    }
                    htmlBuilder.Append(" </div> ");

                    htmlBuilder.Append(" </div></div></div>");
                    // With DispRow 5 the loop stops after index 4, so at most five entries are
                    // drawn even when count is higher.
                    if (i >= DispRow - 1) {
                        break;
                    }
                }
            }
            if (dvData.Count == 0) {
                htmlBuilder.Append("");
            }

        }
        else {
            htmlBuilder.Append("");
        }
        // An empty builder here means the data set was null or no rows matched today. count is
        // then 0, so the placeholder card is shown with the empty-gift message and without the
        // View All link.
        if (htmlBuilder.ToString() == "") {
            htmlBuilder.Append("");
            htmlBuilder.Append(" <div class='card-header'> ");
            htmlBuilder.Append(" <h5 class='Cardhead'> <i class='event'></i>");
            htmlBuilder.Append("<label id='lblWATitle1' runat='server'>Work Anniversary</label>");
            if (count > DispRow) {
                htmlBuilder.Append("<a href='WorkAnniversaryList.aspx'>");
                htmlBuilder.Append("<small>View All</small> </a>");
            }
            htmlBuilder.Append(" </h5> ");
            htmlBuilder.Append(" </div> ");

            htmlBuilder.Append(" <div class='card-body' id='d14'> ");
            htmlBuilder.Append("<div style='text-align: center;'><i class='fa fa-gift fa-4' aria-hidden='true' style='font-size: 6em;color:#54b7dd;'></i></div> ");
            htmlBuilder.Append("<div style='text-align: center;'>No Work Anniversary Today.</div> ");
            htmlBuilder.Append("</div> ");
        }
        return htmlBuilder.ToString();
    }
}
