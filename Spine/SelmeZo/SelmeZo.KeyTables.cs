using System.Collections;
using System.IO;

namespace SelmeZo
{
    /// <summary>
    /// The licence key tables. They were not shipped with the program and stay empty of keys:
    /// every Validate* call misses its table, so no key passes and GetValues is never reached.
    /// </summary>
    public partial class SelmeZo
    {
        void InitializeData(Hashtable table) { }
        void InitializeDataForAPI(Hashtable table) { }
        void InitializeDataForWebPay(Hashtable table) { }
        void InitializeDataForWebPayEcount(Hashtable table) { }
        void InitializeDataForAPIRecalc(Hashtable table) { }
        void InitializeDataForHRUtility(Hashtable table) { }
        void InitializeDataForHRMobile(Hashtable table) { }
        void InitializeDataForWebAssets(Hashtable table) { }
        void InitializeDataForEmpDataService(Hashtable table) { }
        void InitializeDataForCorpID(Hashtable table) { }

        /// <summary>Would load the licensed values of a table entry; with empty tables no entry exists.</summary>
        void GetValues(string mUserKey, Hashtable mySource) { }

        /// <summary>No source payroll database is licensed: "" keeps the key's stored period.</summary>
        string getSourceessdata_monthyear(int clientId) { return ""; }

        void Removesourcefiles(string path)
        {
            if (File.Exists(path)) File.Delete(path);
        }
    }
}
