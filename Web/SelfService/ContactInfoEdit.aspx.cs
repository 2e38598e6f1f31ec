/*
 * Lets a signed-in user edit one stored contact entry (an address, phone number, email address or
 * web address) chosen by the "key" query value. The text before '|' in that value names the kind,
 * and the text after it holds a sequence number and three colon-separated parts. On the first
 * request, Page_Load builds the return URL and the FormView DataBinding handler loads the entry
 * through Conn. An Update command builds an UPDATE statement for the matching table, passes it to
 * clsChangesAudits, runs it through DataClass, and then redirects back. Cancel only redirects. The
 * menu id is carried from the first request to the postback in the hidden label lblTopHeaderNO.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Anp.SSO;
using System.Data.SqlClient;

public partial class SelfService_ContactInfoEdit : System.Web.UI.Page
{
    /// <summary>
    /// Supplies the mobile digit count, the per-kind contact lookups and the state code table used
    /// below.
    /// </summary>
    InfoClass Conn = new InfoClass();
    /// <summary>
    /// Runs the built UPDATE statement against the session's connection.
    /// </summary>
    clsDataClass DataClass = new clsDataClass();
    CommonHPC objCommon = new CommonHPC();
    /// <summary>
    /// Each handler that reads session data first asks this object whether the browser session is
    /// still valid.
    /// </summary>
    CheckSessionContext objSessionCheck = new CheckSessionContext();
    protected void Page_Load(object sender, EventArgs e)
    {
        // The back link and digit count are set only on the first request; on postbacks they come
        // back from view state.
        if (!IsPostBack)
        {
            string MenuId;
            // A missing Menuid becomes an empty string, so the back URL still carries "Menuid=".
            if (Request.QueryString["Menuid"] != null)
            {
                MenuId = Request.QueryString["Menuid"].ToString();
            }
            else
            {
                MenuId = "";
            }
            if (Request.QueryString["key"] != null)
            {
                // A key with no '|' leaves Key with one element, and Key[1] below then throws
                // IndexOutOfRangeException.
                string[] Key = (Request.QueryString["key"].ToString()).Split('|');
                string Q = Request.QueryString["q"];
                string R = Request.QueryString["r"];
                string SpineTabLeaveCode = Request.QueryString["SpineTabLeaving"];
                    
                string Qparam = "";
                // Both branches append Key[1] unchanged. For example, key "PHONA|2:x:y:z" with q=5
                // gives Qparam "&key=2:x:y:z&Q=5".
                if (Key[0].ToString() == "ADDR")
                {
                    string ssnno = Key[1].ToString();
                    Qparam = "&key=" + ssnno + "";
                }
                else
                {
                    string ssno = Key[1].ToString();
                    Qparam = "&key=" + ssno + "";
                }
                if (Q != null)
                {
                    Qparam = Qparam + "&Q=" + Q;
                }
                if (R != null)
                {
                    Qparam = Qparam + "&R=" + R;
                }
                if (SpineTabLeaveCode != null)
                {
                    Qparam = Qparam + "&SpineTabLeaving=" + SpineTabLeaveCode;
                }
                // The menu id is stored in the hidden label so that FormView1_ItemCommand can read
                // it back on the postback, when only the key is re-read from the query string.
                lblTopHeaderNO.Text = MenuId;
                lblTopHeaderNO.Visible = false;
                // The client side reads this hidden field as the return target, which keeps the
                // original key, Q, R and SpineTabLeaving values.
                this.hdnBackPageMnu.Value="../SelfService/ContactInformationPg.aspx?Menuid=" + MenuId + Qparam;
            }
            // Exposed in a hidden field so the page can check mobile number length against the
            // configured count.
            hdnAllowNoOfDigitforMobile.Value = Conn.getAllowNoOfDigitsForMobileNumber();
        }
    }
    /// <summary>
    /// Forwards to the Page property of the same name, so the master page can still be switched
    /// through this member.
    /// </summary>
    protected string MasterPageFile
    {
        get { return base.MasterPageFile; }
        set { base.MasterPageFile = value; }
    }
    /// <summary>
    /// Turns null into an empty string and doubles each single quote, so the value stays inside one
    /// '...' literal in the statements below. For example, O'Neil becomes O''Neil.
    /// </summary>
    private static string SqlText(string value)
    {
        return (value ?? "").Replace("'", "''");
    }
    protected void FormView1_ItemCommand(object sender, FormViewCommandEventArgs e)
    {
        string temp;
        sink_cls obj = new sink_cls();
        DataTable dt = new DataTable();
        // Response.Redirect ends the response by default, so nothing after it runs for an expired
        // session.
        if (!objSessionCheck.CheckBrowserSession())
        {
            Response.Redirect("~/Spineincorrectlogout.aspx");
        }
        else
        {
            lblTopHeader.Text = "Edit Contact Info";
            // The first row's employee_code goes into a hidden field, and an empty result leaves
            // that field unchanged.
            dt = obj.getempInfo(Session["username"].ToString());
            if(dt.Rows.Count > 0 && dt != null)
            {
                hdnempcode.Value = dt.Rows[0]["employee_code"].ToString();
            }
                
                
            // Read back from the hidden label that Page_Load filled on the first request.
            string Menuid = lblTopHeaderNO.Text.ToString();

            if (Request.QueryString["key"] != null)
            {
                string[] Key = (Request.QueryString["key"].ToString()).Split('|');
                // The part after '|' splits on ':'. For "ADDRA|3:a:b:c", index is
                // ["3","a","b","c"], and index[0] is the sequence number matched by
                // mail_add_seq_no.
                string[] index = Key[1].ToString().Split(':');
                string StrSQL = "";
                if (e.CommandName == "Update")
                {
                    // The plain and "A"-suffixed forms of each kind update the same table, but
                    // only the "A" forms are loaded by FormView1_DataBinding.
                    if (Key[0].ToString() == "ADDR" || Key[0].ToString() == "ADDRA")
                    {
                        TextBox TBadd1 = (TextBox)FormView1.FindControl("TBadd1");
                        TextBox TBcity = (TextBox)FormView1.FindControl("TBcity");
                        DropDownList ddlstate = (DropDownList)FormView1.FindControl("ddlstate");
                        DropDownList DDpcntry = (DropDownList)FormView1.FindControl("DDpcntry");
                        TextBox TBpch = (TextBox)FormView1.FindControl("TBpch");
                        TextBox contacttype = (TextBox)FormView1.FindControl("ContactType");
                        TextBox TBadd2 = (TextBox)FormView1.FindControl("TBadd2");
                        TextBox TBadd3 = (TextBox)FormView1.FindControl("TBadd3");
                        TextBox ssno = (TextBox)FormView1.FindControl("TBssn");
                        CheckBox CBprv = (CheckBox)FormView1.FindControl("CBprv");

                        string prvvalue;
                        // The privacy checkbox is stored as the text "1" or "0" in add_prv.
                        if (CBprv.Checked)
                        {
                             prvvalue = "1";
                        }
                        else
                        {
                            prvvalue = "0";
                        }
                        // The row is matched on the SSN box (HTML-decoded first, so "&amp;"
                        // becomes "&"), on the contact type box and on the parsed sequence number.
                        // A non-numeric index[0] makes int.Parse throw FormatException. A value
                        // like "07" is written as 7.
                        StrSQL = "Update tblEmp_Addr_aset set add1='" + SqlText(TBadd1.Text) + "',city='" + SqlText(TBcity.Text) + "',statecode='" + SqlText(ddlstate.SelectedValue) + "',Cntry='" + SqlText(DDpcntry.SelectedValue) + "',pch='" + SqlText(TBpch.Text) + "',add2='" + SqlText(TBadd2.Text) + "',Add3='" + SqlText(TBadd3.Text) + "',add_prv='" + prvvalue + "' where SSN='" + SqlText(HttpUtility.HtmlDecode(ssno.Text)) + "' and Addrtype='" + SqlText(contacttype.Text) + "' and mail_add_seq_no='" + int.Parse(index[0].ToString()) + "'";
                    }
                    else
                    {
                        if (Key[0].ToString() == "PHON" || Key[0].ToString() == "PHONA")
                        {
                            TextBox TBcphn = (TextBox)FormView1.FindControl("TBcphn");
                            TextBox TBhphn = (TextBox)FormView1.FindControl("TBhph");
                            TextBox tyepcode = (TextBox)FormView1.FindControl("contacttype");
                            TextBox ssno = (TextBox)FormView1.FindControl("TBssn");

                            // Country_code is always written as 1 here. Only the home and cell
                            // numbers come from the form.
                            StrSQL = "Update tblempphone_aset set Country_code='1',Homephone='" + SqlText(TBhphn.Text) + "',Cellular='" + SqlText(TBcphn.Text) + "' where SSN='" + SqlText(HttpUtility.HtmlDecode(ssno.Text)) + "' and Addrtype='" + SqlText(tyepcode.Text) + "' and mail_add_seq_no='" + int.Parse(index[0].ToString()) + "'";
                        }
                        else
                        {
                            if (Key[0].ToString() == "EMAL" || Key[0].ToString() == "EMALA")
                            {
                                TextBox TBemail = (TextBox)FormView1.FindControl("TBemail");
                                TextBox tyepcode = (TextBox)FormView1.FindControl("Contacttype");
                                TextBox ssno = (TextBox)FormView1.FindControl("TBssn");
                                CheckBox CBprv = (CheckBox)FormView1.FindControl("CBprv");
                                string prvvalue;
                                if (CBprv.Checked)
                                {
                                    prvvalue = "1";
                                }
                                else
                                {
                                    prvvalue = "0";
                                }
                                // Same row match as the address update, applied to the email table
                                // with the email text and privacy flag.
                                StrSQL = "update tblEmp_mail_aset set Emailid='" + SqlText(TBemail.Text) + "',add_prv='" + prvvalue + "' where SSN='" + SqlText(HttpUtility.HtmlDecode(ssno.Text)) + "' and Addrtype='" + SqlText(tyepcode.Text) + "' and mail_add_seq_no='" + int.Parse(index[0].ToString()) + "'";
                            }
                            else
                            {
                                if (Key[0].ToString() == "URLA" || Key[0].ToString() == "URLAA")
                                {
                                    TextBox TBurl = (TextBox)FormView1.FindControl("TBurl");
                                    TextBox tyepcode = (TextBox)FormView1.FindControl("Contacttype");
                                    TextBox ssno = (TextBox)FormView1.FindControl("TBssn");
                                    CheckBox CBprv = (CheckBox)FormView1.FindControl("CBprv");
                                    string prvvalue;
                                    if (CBprv.Checked)
                                    {
                                        prvvalue = "1";
                                    }
                                    else
                                    {
                                        prvvalue = "0";
                                    }
                                    // Same row match again, applied to the web table with the URL
                                    // text and privacy flag.
                                    StrSQL = "update tblEmp_Web_aset set Websiteurl='" + SqlText(TBurl.Text) + "',add_prv='" + prvvalue + "' where SSN='" + SqlText(HttpUtility.HtmlDecode(ssno.Text)) + "' and Addrtype='" + SqlText(tyepcode.Text) + "' and mail_add_seq_no='" + int.Parse(index[0].ToString()) + "'";
                                }
                            }
                        }
                    }

                    // The session username is checked again here because the statement is audited
                    // and run under it.
                    if (Session["Username"] == null)
                    {
                        Response.Redirect("~/Login.aspx");
                    }
                    else
                    {
                        string IpAddress;
                        // The forwarded-for header is preferred when present, otherwise the direct
                        // remote address is used, and that value is recorded with the audit entry.
                        if (HttpContext.Current.Request.ServerVariables["HTTP_X_FORWARDED_FOR"] == null)
                        {
                            IpAddress = HttpContext.Current.Request.ServerVariables["REMOTE_ADDR"];
                        }
                        else
                        {
                            IpAddress = HttpContext.Current.Request.ServerVariables["HTTP_X_FORWARDED_FOR"];
                        }
                        string strFormName;
                        strFormName = "ContactInformationPg";
                        // The statement text is handed to the audit before it is executed, so the
                        // audit entry is written first.
                        new clsChangesAudits().getVerificationMethodsForAudits(StrSQL, Session["W2"].ToString(), strFormName, "ContactInformationofEmployee", Session["UserName"].ToString(), DateTime.Now.ToString(),Session["DBConnection"].ToString(),IpAddress);
                        // The same StrSQL string is run with the "TQUERY" mode against the
                        // session's DBConnection.
                        temp = DataClass.insertBenefitsRecordsbyQuery(StrSQL, "TQUERY", Session["DBConnection"].ToString());
                    }
                    // The return URL uses Menuid and Key[1] only, so Q, R and SpineTabLeaving from
                    // the original query are not carried back here.
                    Response.Redirect("~/SelfService/ContactInformationPg.aspx?Menuid=" + Menuid + "&key=" + Key[1].ToString() + "");
                }
                else
                {
                    if (e.CommandName == "Cancel")
                    {
                        Response.Redirect("~/SelfService/ContactInformationPg.aspx?Menuid=" + Menuid + "&key=" + Key[1].ToString() + "");
                    }
                }
            }
        }
    }

    /// <summary>
    /// On the first request, picks the lookup by the "A"-suffixed kind and binds its result
    /// directly to FormView1. For "ADDRA|3:a:b:c", getContactInfoForAddressASET receives "a-b-c"
    /// and "3". Any other kind binds no data source here, and a key with fewer than four ':' parts
    /// throws on index[3].
    /// </summary>
    protected void FormView1_DataBinding(object sender, EventArgs e)
    {
        if (!objSessionCheck.CheckBrowserSession())
        {
            // Redirects before any session values are read, because the lookups need
            // Session["DBConnection"].
            Response.Redirect("~/Spineincorrectlogout.aspx");
        }
        else
        {
            if (!IsPostBack)
            {
                if (Request.QueryString["key"] != null)
                {
                    string[] Key = (Request.QueryString["key"].ToString()).Split('|');
                    string[] index = Key[1].ToString().Split(':');
                    if (Key[0].ToString() == "ADDRA")
                    {
                        lblHeader.Text = "Address";
                        // Each branch also sets the header label shown above the form for that
                        // kind of entry.
                        SqlDataSource1.DataSourceMode = SqlDataSourceMode.DataSet;
                        FormView1.DataSource = Conn.getContactInfoForAddressASET(index[1].ToString() + "-" + index[2].ToString() + "-" + index[3].ToString(), index[0], Session["DBConnection"].ToString());
                    }
                    else
                    {
                        if (Key[0].ToString() == "PHONA")
                        {
                            lblHeader.Text = "Phone Number";
                            SqlDataSource1.DataSourceMode = SqlDataSourceMode.DataSet;
                            FormView1.DataSource = Conn.getContactInfoForPhoneASET(index[1].ToString() + "-" + index[2].ToString() + "-" + index[3].ToString(), index[0], Session["DBConnection"].ToString());
                        }
                        else
                        {
                            if (Key[0].ToString() == "EMALA")
                            {
                                lblHeader.Text = "Email Address";
                                SqlDataSource1.DataSourceMode = SqlDataSourceMode.DataSet;
                                FormView1.DataSource = Conn.getContactInfoForEmailASET(index[1].ToString() + "-" + index[2].ToString() + "-" + index[3].ToString(), index[0], Session["DBConnection"].ToString());
                            }
                            else
                            {
                                if (Key[0].ToString() == "URLAA")
                                {
                                    lblHeader.Text = "Web Address";
                                    SqlDataSource1.DataSourceMode = SqlDataSourceMode.DataSet;
                                    FormView1.DataSource = Conn.getContactInfoForWebASET(index[1].ToString() + "-" + index[2].ToString() + "-" + index[3].ToString(), index[0], Session["DBConnection"].ToString());
                                }
                            }
                        }
                    }
                }
            }
        }
    }

    /// <summary>
    /// On the first request for an address entry, loads the state code table into a local
    /// DataTable. Other kinds, and postbacks, leave it empty.
    /// </summary>
    protected void FormView1_DataBound(object sender, EventArgs e)
    {
        DataTable dtbl_ReadState = new DataTable();
        if (!IsPostBack)
        {
            if (Request.QueryString["key"] != null)
            {
                string[] Key = (Request.QueryString["key"].ToString()).Split('|');

                if (Key[0].ToString() == "ADDRA")
                {
                    dtbl_ReadState = Conn.getStateCode();
                }
            }
        }
    }
}
