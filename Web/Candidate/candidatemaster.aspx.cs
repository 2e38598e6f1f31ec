/*
 * Handles removal of the resume and the five document attachments and the profile submit for the
 * candidate page. Each remove handler either blanks the stored columns in the database when
 * candidateId is not -1, or nulls the session keys of an unsaved upload, and then swaps the link
 * and remove button back for the upload control and reattaches its client onChange script. Submit
 * requires the declaration box, looks up a candidate id through a job-board key built from the
 * session mobile number or email, may save the preference tab, posts a text notification over
 * HTTP, and shows the reference number read back from CandidateMaster. Exceptions in the helpers
 * and in submit are written through the deltrext_ErrorLog_Insert procedure and not rethrown.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using System.Transactions;
using System.Data.Common;
using System.Net.Mail;
using System.IO;
using System.ServiceModel;
using System.Net;
using System.Text;

using SpineUtility;
using SpineUtility.DAL;
using SpineSetup.DAL;
using SpineRecruit.DAL;

public partial class CandidateMaster : BasePage
{

    /// <summary>
    /// Holds the candidate-source lookup result in btnSubmit_Click; UpdateCompetencyNodes declares
    /// a local of the same name that hides this field.
    /// </summary>
    dsReqforRecruitment ds1;
    string attachdocType;

    #region Private Method

    private DateTime SysDateTime()
    {
        // A new DataSetup is created on every call.
        return new DataSetup().SysDateTime();
    }

    /// <summary>
    /// The K specifier writes the offset for a Local DateTime, Z for a Utc one and nothing for an
    /// Unspecified one, so the suffix depends on the Kind that SysDateTime returns.
    /// </summary>
    private string SysDateTimeWithTimeZone()
    {
        DateTime dtLocal = SysDateTime();
        return dtLocal.ToString("yyyy-MM-dd HH:mm:ss.fffffff K");
    }

    /// <summary>
    /// Reads the candidate row for the session CandidateId and shows its ReferenceNo, the first
    /// selected column, in lbl_UserMessage; with no matching row Rows[0] throws, the error is
    /// logged and the label keeps its old text.
    /// </summary>
    private void UpdateCompetencyNodes()
    {
        try
        {
            // A null session value converts to an empty string, and single quotes are doubled
            // before the value is placed inside the quoted IN list.
            DataSet ds1 = DBHelper.GetRecord(" SELECT ReferenceNo, CandidateName FROM    CandidateMaster WITH (NOLOCK) WHERE CandidateId IN ('" + Convert.ToString(Session["CandidateId"]).Replace("'", "''") + "') ");
            lbl_UserMessage.Text = "Thanks for profile submission (Your Reference No: " + ds1.Tables[0].Rows[0].ItemArray[0] + ")";
        }
        catch (Exception ex)
        {
            // The logged StaffID is the session user's EmpCode, or an empty string when there is
            // no user or no code; the node fields are passed empty to fill the procedure's
            // parameters.
            Dictionary<string, string> dic = new Dictionary<string, string>();
            dic.Add("sXML", ex.Message);
            dic.Add("sProc", "UpdateCompetencyNodes");
            dic.Add("StaffID", (Session["UserInfo"] != null ? (((DESUtility)Session["UserInfo"]).EmpCode != null ? ((DESUtility)Session["UserInfo"]).EmpCode.ToString() : "") : ""));
            dic.Add("sNodeType", "");
            dic.Add("sCompXGrpId", "");
            dic.Add("sNodeParent", "");

            DataTable rsErrCd = DBHelper.Call_Procedure("deltrext_ErrorLog_Insert", dic);
        }
    }

    /// <summary>
    /// Sends the mobile number and message both in the query string and as a form body, records the
    /// send through a stored procedure, and keeps the response text in ViewState["getS"]; any
    /// exception, network errors included, is logged and swallowed so the caller carries on.
    /// </summary>
    private void EmailAlertNotify(string MobileNo, string Msg)
    {
        try
        {
            string getS = String.Empty;
            // Null becomes an empty string before escaping, and EscapeDataString turns characters
            // such as a space into %20, so the body holds only ASCII and the ASCII encoding below
            // loses nothing.
            string encodedMobileNo = Uri.EscapeDataString(MobileNo ?? String.Empty);
            string encodedMsg = Uri.EscapeDataString(Msg ?? String.Empty);
            HttpWebRequest PostRequest = (HttpWebRequest)WebRequest.Create("http://developertech.in/SMSAPI/sendsms.php?username=SMS_USERNAME&password=SMS_PASSWORD&mobile=" + encodedMobileNo + "&message=" + encodedMsg + "&sendername=HRDesk&routetype=1");
            PostRequest.Method = "POST";
            PostRequest.ContentType = "application/x-www-form-urlencoded";
            StringBuilder mIncidentBuilder = new StringBuilder();
            mIncidentBuilder.AppendFormat(@"username=SMS_USERNAME&password=SMS_PASSWORD&mobile={0}&message={1}&sendername=HRDesk&routetype=1", encodedMobileNo, encodedMsg);
            string inc = mIncidentBuilder.ToString();
            byte[] postBytes = Encoding.ASCII.GetBytes(inc);
            // The length must equal the number of bytes written to the request stream, which is
            // why it comes from postBytes rather than from the string.
            PostRequest.ContentLength = postBytes.Length;
            Stream PostDataStream = PostRequest.GetRequestStream();
            PostDataStream.Write(postBytes, 0, postBytes.Length);
            PostDataStream.Close();

            // HttpWebRequest throws a WebException for an error status, which lands in the catch
            // below and skips both the logging call and the ViewState write.
            HttpWebResponse GetResponse = (HttpWebResponse)PostRequest.GetResponse();
            Stream stream = GetResponse.GetResponseStream();
            StreamReader sr = new StreamReader(stream);
            getS = sr.ReadToEnd();

            Dictionary<string, string> dic1 = new Dictionary<string, string>();
            // The log stores the raw, unescaped number and message, not the encoded forms that
            // were sent.
            dic1.Add("mphnoto", MobileNo);
            dic1.Add("mmsg", Msg);
            dic1.Add("StaffID", (Session["UserInfo"] != null ? (((DESUtility)Session["UserInfo"]).EmpCode != null ? ((DESUtility)Session["UserInfo"]).EmpCode.ToString() : "") : ""));
            DataTable strState = DBHelper.Call_Procedure("Que_Request_Promotion_NotificationAlerts", dic1);
            sr.Close();
            ViewState["getS"] = getS;
        }
        catch (Exception ex)
        {
            Dictionary<string, string> dic = new Dictionary<string, string>();
            dic.Add("sXML", ex.Message);
            dic.Add("sProc", "EmailAlertNotify");
            dic.Add("StaffID", (Session["UserInfo"] != null ? (((DESUtility)Session["UserInfo"]).EmpCode != null ? ((DESUtility)Session["UserInfo"]).EmpCode.ToString() : "") : ""));
            dic.Add("sNodeType", "");
            dic.Add("sCompXGrpId", "");
            dic.Add("sNodeParent", "");

            DataTable rsErrCd = DBHelper.Call_Procedure("deltrext_ErrorLog_Insert", dic);
        }
    }

    #endregion

    #region Controller Events

    /// <summary>
    /// A candidateId other than -1 means a saved record, so the resume columns are blanked in
    /// CandidateResume; otherwise only the session copies of the pending upload are nulled, since
    /// Session.Add replaces an existing key. Both branches leave the same visible state: upload
    /// control and label shown, link and remove button hidden.
    /// </summary>
    protected void imgDelFile_Click(object sender, ImageClickEventArgs e)
    {
        if (candidateId != -1)
        {
            DBHelper.ExecuteQuery("update CandidateResume set ResumeFileData = '', UploadedFileName = null, FileExtension = '', ExtensionOriginal= '', Data= '' where candidateId = " + candidateId);
            lnktxt_ResumeFile.Text = null;
            lnktxt_ResumeFile.Visible = false;
            txt_ResumeFile.Visible = true;
            lbl_ResumeFile.Visible = true;
            imgDelFile.Visible = false;
        }
        else
        {
            Session.Add("lib_resumefiledata", null);
            Session.Add("UploadedFileName", null);
            Session.Add("FileExtension", null);
            Session.Add("ExtensionOriginal", null);

            lnktxt_ResumeFile.Text = null;
            lnktxt_ResumeFile.Visible = false;
            txt_ResumeFile.Visible = true;
            imgDelFile.Visible = false;
            lbl_ResumeFile.Visible = true;
        }
        // Clearing removes every custom attribute on the upload control, so onChange is the only
        // one left after this line.
        txt_ResumeFile.Attributes.Clear();
        txt_ResumeFile.Attributes.Add("onChange", "fileupload_changed()");
    }

    /// <summary>
    /// Slot 1 uses the unnumbered FileName and ExtensionOriginal columns, while slots 2 to 5 use
    /// numbered ones; FileExtension and Data carry no number and are blanked by every slot's
    /// handler.
    /// </summary>
    protected void imgbtnCanDoc1_Click(object sender, ImageClickEventArgs e)
    {
        if (candidateId != -1)
        {
            DBHelper.ExecuteQuery("update CandidateDocument set DocumentFileData1 = '', FileName = null, FileExtension = '', ExtensionOriginal= '', Data= '' where CandidateId = " + candidateId);
            hlCanDoc1.Text = "";
            hlCanDoc1.Visible = false;
            fuCanDocument1.Visible = true;
            imgbtnCanDoc1.Visible = false;
            lblCanDocument1.Visible = true;
        }
        else
        {
            Session.Add("lib_docfiledata1", null);
            Session.Add("FileName1", null);
            // The FileExtension and ExtensionOriginal session keys are also nulled by the resume
            // and other slot handlers, so any of them resets these values for all uploads.
            Session.Add("FileExtension", null);
            Session.Add("ExtensionOriginal", null);

            hlCanDoc1.Text = "";
            hlCanDoc1.Visible = false;
            fuCanDocument1.Visible = true;
            imgbtnCanDoc1.Visible = false;
            lblCanDocument1.Visible = true;
        }
        fuCanDocument1.Attributes.Clear();
        fuCanDocument1.Attributes.Add("onChange", "CanDoc1_changed()");
    }

    protected void imgbtnCanDoc2_Click(object sender, ImageClickEventArgs e)
    {
        if (candidateId != -1)
        {
            // Slot 2 blanks its numbered DocumentFileData2, FileName2 and ExtensionOriginal2
            // columns along with the shared FileExtension and Data.
            DBHelper.ExecuteQuery("update CandidateDocument set DocumentFileData2 = '', FileName2 = null, FileExtension = '', ExtensionOriginal2= '', Data= '' where CandidateId = " + candidateId);
            hlCanDoc2.Text = "";
            hlCanDoc2.Visible = false;
            fuCanDocument2.Visible = true;
            imgbtnCanDoc2.Visible = false;
            lblCanDocument2.Visible = true;
        }
        else
        {
            Session.Add("lib_docfiledata2", null);
            Session.Add("FileName2", null);
            Session.Add("FileExtension", null);
            Session.Add("ExtensionOriginal", null);

            hlCanDoc2.Text = "";
            hlCanDoc2.Visible = false;
            fuCanDocument2.Visible = true;
            imgbtnCanDoc2.Visible = false;
            lblCanDocument2.Visible = true;
        }
        fuCanDocument2.Attributes.Clear();
        fuCanDocument2.Attributes.Add("onChange", "CanDoc2_changed()");
    }

    protected void imgbtnCanDoc3_Click(object sender, ImageClickEventArgs e)
    {
        if (candidateId != -1)
        {
            // Slot 3 follows the same pattern with its number-3 columns and session keys.
            DBHelper.ExecuteQuery("update CandidateDocument set DocumentFileData3 = '', FileName3 = null, FileExtension = '', ExtensionOriginal3= '', Data= '' where CandidateId = " + candidateId);
            hlCanDoc3.Text = "";
            hlCanDoc3.Visible = false;
            fuCanDocument3.Visible = true;
            imgbtnCanDoc3.Visible = false;
            lblCanDocument3.Visible = true;
        }
        else
        {
            Session.Add("lib_docfiledata3", null);
            Session.Add("FileName3", null);
            Session.Add("FileExtension", null);
            Session.Add("ExtensionOriginal", null);

            hlCanDoc3.Text = "";
            hlCanDoc3.Visible = false;
            fuCanDocument3.Visible = true;
            imgbtnCanDoc3.Visible = false;
            lblCanDocument3.Visible = true;
        }
        fuCanDocument3.Attributes.Clear();
        fuCanDocument3.Attributes.Add("onChange", "CanDoc3_changed()");
    }

    protected void imgbtnCanDoc4_Click(object sender, ImageClickEventArgs e)
    {
        if (candidateId != -1)
        {
            // Slot 4 follows the same pattern with its number-4 columns and session keys.
            DBHelper.ExecuteQuery("update CandidateDocument set DocumentFileData4 = '', FileName4 = null, FileExtension = '', ExtensionOriginal4= '', Data= '' where CandidateId = " + candidateId);
            hlCanDoc4.Text = "";
            hlCanDoc4.Visible = false;
            fuCanDocument4.Visible = true;
            imgbtnCanDoc4.Visible = false;
            lblCanDocument4.Visible = true;
        }
        else
        {
            Session.Add("lib_docfiledata4", null);
            Session.Add("FileName4", null);
            Session.Add("FileExtension", null);
            Session.Add("ExtensionOriginal", null);

            hlCanDoc4.Text = "";
            hlCanDoc4.Visible = false;
            fuCanDocument4.Visible = true;
            imgbtnCanDoc4.Visible = false;
            lblCanDocument4.Visible = true;
        }
        fuCanDocument4.Attributes.Clear();
        fuCanDocument4.Attributes.Add("onChange", "CanDoc4_changed()");
    }

    protected void imgbtnCanDoc5_Click(object sender, ImageClickEventArgs e)
    {
        if (candidateId != -1)
        {
            // Slot 5 follows the same pattern with its number-5 columns and session keys.
            DBHelper.ExecuteQuery("update CandidateDocument set DocumentFileData5 = '', FileName5 = null, FileExtension = '', ExtensionOriginal5= '', Data= '' where CandidateId = " + candidateId);
            hlCanDoc5.Text = "";
            hlCanDoc5.Visible = false;
            fuCanDocument5.Visible = true;
            imgbtnCanDoc5.Visible = false;
            lblCanDocument5.Visible = true;
        }
        else
        {
            Session.Add("lib_docfiledata5", null);
            Session.Add("FileName5", null);
            Session.Add("FileExtension", null);
            Session.Add("ExtensionOriginal", null);

            hlCanDoc5.Text = "";
            hlCanDoc5.Visible = false;
            fuCanDocument5.Visible = true;
            imgbtnCanDoc5.Visible = false;
            lblCanDocument5.Visible = true;
        }
        fuCanDocument5.Attributes.Clear();
        fuCanDocument5.Attributes.Add("onChange", "CanDoc5_changed()");
    }

    #endregion

    /// <summary>
    /// Order matters: the declaration check, then the candidate id lookup, then the preference save
    /// for a known source, then the notification and the reference message, and last the ViewState
    /// reset; any exception jumps straight to logging and skips the later steps.
    /// </summary>
    protected void btnSubmit_Click(object sender, EventArgs e)
    {
        try
        {
            success = true;
            string tgtValues;

            // Unchecked declaration shows the message in lbl_MsgArea and returns before any
            // lookup, save or notification.
            if (chkDeclaration.Checked == false)
            {
                tgtValues = "@@UserMessageTemplate^|$@@Please confirm that the information given is true";
                lbl_MsgArea.Text = "Please confirm that the information given is true";
                return;
            }
            else
                tgtValues = "Thank you";



            // The mobile number takes priority: when MobNo is present, even blank, the email
            // branch is skipped; with MobNo "12345" the lookup key is "MerJobBoard12345".
            if (Session["MobNo"] != null)
            {
                if (Session["MobNo"].ToString().Trim() != "")
                {
                    string primobimob;
                    ds1 = new dsReqforRecruitment();
                    primobimob = "MerJobBoard".ToString() + "" + Session["MobNo"];
                    clsTestResult_IJP_CandidateSource ClsReqforRecruitmentIJP = new clsTestResult_IJP_CandidateSource();
                    ds1 = ClsReqforRecruitmentIJP.checkCandidateSource(primobimob);

                    // The candidate id is copied only when the first row's trimmed JobBoardId
                    // equals the key exactly; otherwise lblCandidateId keeps its previous text.
                    if (ds1.Tables[0].Rows.Count > 0)
                    {
                        if (ds1.Tables[0].Rows[0]["JobBoardId"].ToString().Trim() == "MerJobBoard".ToString() + "" + Session["MobNo"].ToString())
                        {
                            lblCandidateId.Text = ds1.Tables[0].Rows[0]["CandidateId"].ToString();
                        }
                    }
                }
            }
            else if (Session["EmailId"] != null)
            {
                // Same lookup as the mobile branch, with the email address appended to the prefix
                // instead.
                if (Session["EmailId"].ToString().Trim() != "")
                {
                    string primob;
                    ds1 = new dsReqforRecruitment();
                    primob = "MerJobBoard".ToString() + "" + Session["EmailId"];

                    clsTestResult_IJP_CandidateSource ClsReqforRecruitmentIJP = new clsTestResult_IJP_CandidateSource();
                    ds1 = ClsReqforRecruitmentIJP.checkCandidateSource(primob);

                    if (ds1.Tables[0].Rows.Count > 0)
                    {
                        if (ds1.Tables[0].Rows[0]["JobBoardId"].ToString().Trim() == "MerJobBoard".ToString() + "" + Session["EmailId"].ToString())
                        {
                            lblCandidateId.Text = ds1.Tables[0].Rows[0]["CandidateId"].ToString();
                        }
                    }
                }
            }

            // The preference tab is saved only when the hidden field reads "Y", and in edit mode
            // only when CandTabValue is "PT".
            if (Session["CandidateSource"] != null)
            {
                if (hdnPreferTabInUse.Value == "Y")
                {
                    UpdatePreferenceTab(tabEditMode: (CandTabValue == "PT" ? true : false));
                }

                if (fuCanDocument1.FileName != null)
                {
                    if (fuCanDocument1.FileName.Trim() != "")
                    {
                        Session["lib_docfiledata1"].ToString().Trim();
                    }
                }

                if (fuCanDocument2.FileName != null)
                {
                    if (fuCanDocument2.FileName.Trim() != "")
                    {
                        Session["lib_docfiledata2"].ToString().Trim();
                    }
                }

                if (fuCanDocument3.FileName != null)
                {
                    if (fuCanDocument3.FileName.Trim() != "")
                    {
                        Session["lib_docfiledata3"].ToString().Trim();
                    }
                }

                if (fuCanDocument4.FileName != null)
                {
                    if (fuCanDocument4.FileName.Trim() != "")
                    {
                        Session["lib_docfiledata4"].ToString().Trim();
                    }
                }

                if (fuCanDocument5.FileName != null)
                {
                    if (fuCanDocument5.FileName.Trim() != "")
                    {
                        Session["lib_docfiledata5"].ToString().Trim();
                    }
                }

                // Message segments are joined with "^|$" and "[~]"; the contact part is the email
                // address when EmailId is set and the mobile number otherwise.
                tgtValues = tgtValues + "^|$" + ViewState["UserMessage"] + "[~]@ " + (Session["EmailId"] != null ? "" : Session["MobNo"].ToString() + "") + " " + (Session["EmailId"] != null ? Session["EmailId"].ToString() + "" : "") + ViewState["UserMessage1"] + "[~]" + (Session["CandidateSource"] != null ? Session["CandidateSource"].ToString() : "") + " . ";
                lbl_MsgArea.Text = "";

                success = false;
            }

            //Calling alert notification SMS notification
            EmailAlertNotify(mobileno.Text, "Thanks for Profile Submission.You will be informed upon your selection.LIST OF HR CONSULTENCY AND EVA RECRUITTERS");
            // Shows the reference number for the session candidate once the notification attempt
            // has finished.
            UpdateCompetencyNodes();


            // Clearing these keys keeps a later postback from reusing this submit's messages.
            ViewState["Preferncesubmit"] = null;

            ViewState["UserMessage"] = null;
            ViewState["UserMessage1"] = null;
        }
        catch (Exception ex)
        {
            // The exception goes to SendErrorToText first and is then written to the error log
            // procedure with the handler's name.
            SendErrorToText(ex);
            Dictionary<string, string> dic = new Dictionary<string, string>();
            dic.Add("sXML", ex.Message);
            dic.Add("sProc", "btnSubmit_Click");
            dic.Add("StaffID", (Session["UserInfo"] != null ? (((DESUtility)Session["UserInfo"]).EmpCode != null ? ((DESUtility)Session["UserInfo"]).EmpCode.ToString() : "") : ""));
            dic.Add("sNodeType", "");
            dic.Add("sCompXGrpId", "");
            dic.Add("sNodeParent", "");

            DataTable rsErrCd = DBHelper.Call_Procedure("deltrext_ErrorLog_Insert", dic);
        }
    }

}
