/*
 * Checks a supplied key against several in-memory lookup tables and exposes the outcome through a
 * large set of public properties. The constructor fills every table once through its Initialize
 * method, and each Validate method normalizes the key with refill, looks it up in its own table,
 * and on a hit hands the key and table to GetValues. ValidatePDFSign only reports whether the key
 * is present, and getMobileLinkwithCorpID returns the fillData form of a table entry instead of a
 * flag. The Ecount path also keeps a per-client daily file under ~/loginlog/ for some deployments,
 * and that file's content overrides the table value. All of these methods share one set of
 * properties on the instance, so later calls see what earlier successful calls left there.
 */
using System;
using System.IO;
using System.Data.OleDb;
using System.Collections;

namespace SelmeZo
{
   public partial class SelmeZo
    {
       public string DatabaseType { get; set;  }
       
       /// <summary>
       /// Until a validation or a caller assigns them, these auto-properties hold their defaults:
       /// false for flags, 0 for counts and null for strings, so a failed or skipped validation
       /// leaves them at those values.
       /// </summary>
       public bool ess { get; set;  }
       public bool leave { get; set;  }
       public bool training { get; set; }
       public bool expensehr { get; set; }
       public bool mishr { get; set; }
       public bool pms { get; set; }
       public bool attenhr { get; set; }
       public bool reim { get; set; }
       public bool Recruitments { get; set; }
       public bool querymgmt { get; set; }
       public bool hrreports { get; set; }
       public bool Exitmgmt { get; set; }
       public bool Visitormgmt { get; set; }
       public bool onlyAtten { get; set; }
       public bool SwipeReqeust { get; set; }
       public bool ManagerDesk { get; set; }
       public bool MusterDualHrHOD { get; set; }
       public bool TimeSheet { get; set; }
       public bool TravelDesk { get; set; }
       public bool HrPayrollMasters { get; set; }
       public bool SingleSignOn { get; set; }
       public bool EmailMgr { get; set; }
       public bool AdditionalCol { get; set; }
       public bool AdditionalLeave { get; set; }
       public string TimeSheetBase { get; set; }
       public bool HelpDesk { get; set; }
       public bool MultiLang { get; set; }
       public bool RequestDesk { get; set; }
       public bool Succesor { get; set; }

       public bool OTapprov { get; set; }
       public bool EmpConf { get; set; }
       public bool LoanAdj { get; set; }
       public bool HrFunction { get; set; }
       public bool MyAttendanceAPI { get; set; }
       public bool ChkEmpApi { get; set; }
       public bool chkLoanAppl { get; set; }
       public bool ChkHODLogin { get; set; }
       public bool chkAddCol150 { get; set; }
       public bool chkCustPayslip { get; set; }

       public string UserDatabaseType { get; set; }
       public string CompsInWeb { get; set; }
      
         /// <summary>
         /// ExpDate is kept as a string, so any date comparison is left to the code that reads it.
         /// </summary>
         public string ExpDate { get; set; }
       public int MaxEmpCount { get; set; }


       public bool chkMobile { get; set; }
       public int NoOfWebEmployee { get; set; }
       public bool incentiveHR { get; set; }
       public bool chkKey107 { get; set; }
       public bool chkKey108 { get; set; }
       public bool chkKey109 { get; set; }
       public bool chkKey110 { get; set; }
       public bool chkKey111 { get; set; }
       public bool chkKey112 { get; set; }
       public bool chkKey113 { get; set; }
       public bool chkKey114 { get; set; }
       public bool chkKey115 { get; set; }
       public bool chkKey116 { get; set; }
       public bool chkKey117 { get; set; }
       public bool chkKey118 { get; set; }
       public bool chkKey119 { get; set; }
       public bool chkKey120 { get; set; }

       public bool GoogleLogin { get; set; }
       public bool chkKey122 { get; set; }
       public bool chkKey123 { get; set; }
       public bool chkKey124 { get; set; }
       public bool chkKey125 { get; set; }
       public bool DoNotShowCompanyList { get; set; }
       public bool ADFS_authentication { get; set; }
       public bool chkKey128 { get; set; }
       public bool chkKey129 { get; set; }
       public bool chkKey130 { get; set; }
       /// <summary>
       /// Like ExpDate, these two dates are stored as strings, not as DateTime values.
       /// </summary>
       public string AMCexpTempDate { get; set; }
       public string ExcludeEmpCountTempDate { get; set; }
       public bool ChkAttenApiDaily { get; set; }
       public bool ChkAttenApiMonthly { get; set; }

       public int MaxApiInstanceCount { get; set; }
       public bool ChkLeaveSand { get; set; }
       public string Lic101 { get; set; }
       public int Lic102 { get; set; }
       public int Lic103 { get; set;  }
       public int NoOfPayrollUser { get; set; }
       public int NoOfPayrollCompany { get; set; }
       public int NoOfSubCompany { get; set; }
       public bool AllowIndiaTax { get; set; }
       public bool AllowMemorandumUser { get; set; }
       public bool DonotAllowProcess { get; set; }

       public bool MakerChecker { get; set; }
       public bool Supplementedit { get; set; }

       public string DataPath { get; set; }
       public string DatabasePrefix { get; set; }
       public bool AllowSubCompany { get; set; }
       public bool PriorityDeduction { get; set; }
       public bool isSaasClient { get; set; }
       public bool isSaasClientOnPremise { get; set; }
       public string mMobileNo { get; set; }
       public string mEmailId { get; set; }
       public bool isDemo { get; set; }
       public bool MultiGroup { get; set; }
       public bool UAE_version { get; set; }
       public bool Currency_Convert { get; set; }

       public bool ProportinateSummary { get; set; }
       public bool International_version { get; set; }
       public bool TallyTransfer { get; set; }
       public bool PFcard { get; set; }
       public int empCount_PMS { get; set; }
       public int empCount_EXPENSE { get; set; }
       public int empCount_REIM { get; set; }
       public int empCount_TIMESHEET { get; set; }

       public string CountryCode { get; set; }
       public string StartMnthYear { get; set; }

       public string ClientCode { get; set; }
       public int ClientID { get; set; }
       public string MnthYearEcount { get; set; }

       public bool FaceDetection { get; set; }
       public bool ObteroLogin { get; set; }
       
       public string LdapServerID { get; set; }
       public string LdapServerCount { get; set; }
       public string UserDataPath { get; set; }
       public bool ExpressAttenCalc { get; set; }
       public string UserDataRelPath { get; set; }

       public bool NX_additional_function_xlbuilder { get; set; }
       public bool NX_additional_function_payslip { get; set; }
       public bool MultiTenant { get; set; }
       public bool isNX { get; set; }

       public string PartnerNote { get; set; }
       public bool ShowImageinAssetsReportWriter { get; set; }
       public bool isSaasPostPaid { get; set; }
       public int AmcExtentionDays { get; set; }
       public bool isHostingclient { get; set; }
       public bool isAdIntegration { get; set; }
       public bool dedicatedserver { get; set; }
       /// <summary>
       /// Holds the last write time of the daily Ecount file, as a string, once GetValuesEcount has
       /// read or created that file; otherwise it stays null.
       /// </summary>
       public string KeyGeneratedDateTime { get; set; }
       public bool UserDataMultiDirectory { get; set; }
       public bool isPayrollNG { get; set; }

       public bool EnableWhatsAPP { get; set; }
       public bool ExpenseJV { get; set; }

       public bool TaxFebtoMarch { get; set; }

       public bool TaxProjEnableFormat2 { get; set; }
       public bool RightsBranchwise { get; set; }
       public bool RecalcVariable { get; set; }


        /// <summary>
        /// These two connector settings are plain integers and start at 0 until something assigns
        /// them.
        /// </summary>
        public int DBConnector { get; set; }
        public int InternalDBConnector { get; set; }


        /// <summary>
        /// Each htab table pairs with one Validate method below. The constructor creates the htab
        /// tables and fills all of them except Rtab.
        /// </summary>
        private Hashtable htab;
       private Hashtable Rtab;
       private Hashtable htabForAtttenAPI;
       private Hashtable rtabForAtttenAPI;
       private Hashtable htabForPDFSign;
       private Hashtable rtabForPDFSign;
       private Hashtable htabForWebPay;
       private Hashtable rtabForWebPay;
       private Hashtable htabForWebPayEcount;
       private Hashtable rtabForWebPayEcount;
       private Hashtable htabForAtttenAPIRecalc;
       private Hashtable rtabForAtttenAPIRecalc;
       private Hashtable htabForHRUtility;
       private Hashtable rtabForHRUtility;
       private Hashtable htabForHRMobile;
       private Hashtable rtabForHRMobile;

       private Hashtable htabForWebAssets;
       private Hashtable rtabForWebAssets;
       private Hashtable htabForEmpDataService;
       private Hashtable rtabForEmpDataService;

       private Hashtable htabForCorpID;
       private Hashtable rtabForCorpID;


       /// <summary>
       /// Every key table is built once per instance in the constructor, so each new SelmeZo
       /// repeats all the Initialize calls.
       /// </summary>
       public SelmeZo()
       {
           htab = new Hashtable();
            InitializeData(htab);
            Rtab = new Hashtable();


            htabForAtttenAPI = new Hashtable();
            InitializeDataForAPI(htabForAtttenAPI);

            htabForPDFSign = new Hashtable();
            InitializeDataForPDFSign(htabForPDFSign);

            htabForWebPay = new Hashtable();
            InitializeDataForWebPay(htabForWebPay);

            htabForWebPayEcount = new Hashtable();
            InitializeDataForWebPayEcount(htabForWebPayEcount);


            htabForAtttenAPIRecalc = new Hashtable();
            InitializeDataForAPIRecalc(htabForAtttenAPIRecalc);


            htabForHRUtility = new Hashtable();
            InitializeDataForHRUtility(htabForHRUtility);

            htabForHRMobile = new Hashtable();
            InitializeDataForHRMobile(htabForHRMobile);

            htabForWebAssets = new Hashtable();
            InitializeDataForWebAssets(htabForWebAssets);

            htabForEmpDataService = new Hashtable();
            InitializeDataForEmpDataService(htabForEmpDataService);


            // These tables are created empty. Only the htab tables are filled in the constructor.
            rtabForAtttenAPI = new Hashtable();
            rtabForPDFSign = new Hashtable();
            rtabForAtttenAPIRecalc = new Hashtable();
            rtabForHRUtility = new Hashtable();
            rtabForHRMobile = new Hashtable();

            // The CorpID table is filled here like the others, so getMobileLinkwithCorpID can be
            // called on any new instance.
            htabForCorpID = new Hashtable();
            InitializeDataForCorpID(htabForCorpID);
       }


       public string getMobileLinkwithCorpID(string mCorpId)
        {
            // The corp ID is upper-cased before refill, so lookups do not depend on the caller's
            // letter case. A null mCorpId throws at ToUpper before any lookup.
            mCorpId = refill(mCorpId.ToUpper());
            string strLink;
            if (htabForCorpID.ContainsKey(mCorpId))
            {
                // On a hit, the stored entry is passed through fillData and returned as the link.
                strLink = fillData(htabForCorpID[mCorpId].ToString());
                return strLink;
            }
            // An unknown corp ID gives an empty string, not null, so callers can test it against
            // "".
            return "";
        }

       public bool ValidateWebAssets(string mUserKey)
       {
           // The same refill-then-ContainsKey pattern repeats in every Validate method below. Only
           // the table changes, so a key that is valid for one feature says nothing about the
           // others.
           mUserKey = refill(mUserKey);
           if (htabForWebAssets.ContainsKey(mUserKey))
           {
               GetValues(mUserKey, htabForWebAssets);
               return true;
           }
           else { return false; }
       }

       public bool ValidateEmpDataService(string mUserKey)
       {
           mUserKey = refill(mUserKey);
           if (htabForEmpDataService.ContainsKey(mUserKey))
           {
               GetValues(mUserKey, htabForEmpDataService);
               return true;
           }
           else { return false; }
       }

       public bool ValidateHRMobile(string mUserKey)
        {
            mUserKey = refill(mUserKey);
            if (htabForHRMobile.ContainsKey(mUserKey))
            {
                GetValues(mUserKey, htabForHRMobile);
                return true;
            }
            else {return false;}
        }

       public bool ValidateHRUtility(string mUserKey)
        {
            mUserKey = refill(mUserKey);
            if (htabForHRUtility.ContainsKey(mUserKey))
            {
                GetValues(mUserKey, htabForHRUtility);
                return true;
            }
            else { return false; }
        }

       public bool ValidateAttenAPIRecalc(string mUserKey)
       {
           mUserKey = refill(mUserKey);
           if (htabForAtttenAPIRecalc.ContainsKey(mUserKey))
           {
               GetValues(mUserKey, htabForAtttenAPIRecalc);
               return true;
           }
           else { return false; }
       }
       
       public bool ValidateAttenAPI(string mUserKey)
        {
            mUserKey = refill(mUserKey);
            if (htabForAtttenAPI.ContainsKey(mUserKey))
            {
                GetValues(mUserKey, htabForAtttenAPI);
                return true;
            }
            else { return false; }
        }

       /// <summary>
       /// Unlike the other Validate methods, this one never calls GetValues. A hit only returns
       /// true and leaves every property as it was.
       /// </summary>
       public bool ValidatePDFSign(string mUserKey)
       {
           mUserKey = refill(mUserKey);
           if (htabForPDFSign.ContainsKey(mUserKey))
           {
               return true;
           }
           else { return false; }
       }

       public bool ValidateWebPay(string mUserKey)
       {
           mUserKey = refill(mUserKey);
           if (htabForWebPay.ContainsKey(mUserKey))
           {
               GetValues(mUserKey, htabForWebPay);
               return true;
           }
           else { return false; }
       }

       public bool ValidateWebPayEcount(string mUserKey)
        {
            mUserKey = refill(mUserKey);
            if (htabForWebPayEcount.ContainsKey(mUserKey))
            {
                // Goes through GetValuesEcount instead of GetValues. It still returns true even if
                // that method fails inside its try block and clears MnthYearEcount.
                GetValuesEcount(mUserKey, htabForWebPayEcount);
                return true;
            }
            else { return false; }
        }

       /// <summary>
       /// Checks the main table built into htab. A hit calls GetValues on that table the same way
       /// the feature-specific methods do.
       /// </summary>
       public bool ValidateEssKey(string mUserKey)
        {
            mUserKey = refill(mUserKey);
            if (htab.ContainsKey(mUserKey))
            {
                GetValues(mUserKey, htab);
                return true;
            }
            else { return false; }
        }


       /// <summary>
       /// Takes a key that the caller has already checked against mySource. It sets MnthYearEcount
       /// from the table entry, then, for some deployment modes, replaces it with a value kept in a
       /// per-client file for the current day.
       /// </summary>
       private void GetValuesEcount(string mUserKey, Hashtable mySource)

       {
          
           // mySource[mUserKey] is indexed directly. Hashtable returns null for a missing key, so
           // this relies on the caller's ContainsKey check.
           string strValue = fillData(mySource[mUserKey].ToString());

           MnthYearEcount = Convert.ToString(strValue);

           // Calls GetValues with the WebPay table and the same refilled key, not the Ecount
           // table. The flags and ClientID tested next are read after that call, so whatever state
           // it leaves decides the branch and the file name.
           GetValues(mUserKey, htabForWebPay);
           try
           {
               // The file step runs only for multi-tenant, SaaS or hosting clients. For everyone
               // else, strValue stays the table value.
               if (MultiTenant || isSaasClient || isHostingclient)
               {
                   // A dedicated server skips the shared log folder, and the table value is kept.
                   if (!dedicatedserver)
                   {
                       string xFolderPath, xPath;
                       // MapPath goes through HttpContext.Current, so this needs a live request.
                       // Without one, the call throws, the catch below runs, and MnthYearEcount
                       // ends up empty.
                       xFolderPath = System.Web.HttpContext.Current.Server.MapPath("~/loginlog/");
                       if (!Directory.Exists(xFolderPath))
                       {
                           Directory.CreateDirectory(xFolderPath);
                       }

                       string xFileName, xValue, xFileName1;
                       // The date comes from the current culture's short date with "/" and "-"
                       // removed. A day/month/year display becomes ddMMyyyy digits, so ClientID 42
                       // gives log_ecount_42_ddMMyyyy.log, and a new file name starts each day.
                       xFileName = "log_ecount_" + ClientID + "_" + DateTime.Now.ToShortDateString().Replace("/", "").Replace("-", "") + ".log";
                       xPath = xFolderPath + xFileName;
                       xValue = strValue;

                       // Builds the same name for the previous day, so that file can be removed
                       // once today's file has been created.
                       xFileName1 = "log_ecount_" + ClientID + "_" + DateTime.Now.AddDays(-1).ToShortDateString().Replace("/", "").Replace("-", "") + ".log";

                       // If today's file already exists, its content wins over both the table and
                       // the source lookup. This keeps the value fixed for the rest of the day.
                       if (System.IO.File.Exists(xPath))
                       {

                           // The stored text is read back through fillData, and the file's last
                           // write time becomes KeyGeneratedDateTime.
                           xValue = fillData(System.IO.File.ReadAllText(xPath));
                           KeyGeneratedDateTime = System.IO.File.GetLastWriteTime(xPath).ToString();
                       }
                       else
                       {
                           // The first call of the day asks getSourceessdata_monthyear for the
                           // client's value. If it returns an empty string, the table value is
                           // used instead, so the written file is never built from the empty
                           // string alone.
                           xValue = getSourceessdata_monthyear(ClientID);
                           if (xValue == "") { xValue = strValue; }
                           // The value is written through refill and later read back through
                           // fillData. Its write time is recorded right away, so both branches set
                           // KeyGeneratedDateTime.
                           System.IO.File.WriteAllText(xPath, refill(xValue));
                           KeyGeneratedDateTime = System.IO.File.GetLastWriteTime(xPath).ToString();
                           // delete existing File
                           Removesourcefiles(xFolderPath + xFileName1);
                       }

                       // In both branches, the file-backed value replaces the table value for the
                       // deployment modes handled above.
                       strValue = xValue;
                   }
               }

               // MnthYearEcount is set from the final strValue. Any exception in the try block,
               // whether from MapPath, directory creation, file access or the source lookup, goes
               // to the catch, which sets it to empty. Anything GetValues has already changed
               // stays as it is.
               MnthYearEcount = Convert.ToString(strValue);
           }
           catch (Exception)
           { MnthYearEcount=""; }

          
       }


    }
}
