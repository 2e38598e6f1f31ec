/*
 * Serves a stored user-data file as a download to the signed-in employee, but only after a chain
 * of checks passes. ProcessRequest decodes the query values and requires cdInfo to equal the
 * session's EmpTCode. It also requires the resolved path's own file name to equal fname. It then
 * picks an ownership rule by pagetype, matching the employee code in the name, the PAN from the
 * employee record, checklist rows, or a role call. Only then does SendFile resolve the path again,
 * confirm it lies under the user-data root and stream it; otherwise the reply is 403.
 */
using System;
using System.Web;
using System.Web.SessionState;
using System.Data.SqlClient;
using System.Linq;
using System.IO;

public class fdmMgr : IHttpHandler, IRequiresSessionState
{
    public void ProcessRequest(HttpContext context)
    {
        string fName = "";
        string fPath = "";
        string pageType = "";
        string cdInfo = "";
        // Stays false unless one pagetype rule below matches, and it alone decides between the 403
        // reply and the download.
        Boolean bFlag = false;

        int iEmpId = General.GetCurrentEmp();
        // A missing session value becomes "", and since cdInfo must be non-empty and equal to it,
        // such a session never gets a file.
        string strEmpTCode = Convert.ToString(context.Session["EmpTCode"]);

        if (context.Request["fpath"] != null)
            fPath = General.DecodeData(context.Request["fpath"]);

        if (context.Request["fname"] != null)
            fName = General.DecodeData(context.Request["fname"]);

        if (context.Request["pagetype"] != null)
            pageType = General.DecodeData(context.Request["pagetype"]);

        if (context.Request["cdInfo"] != null)
            cdInfo = General.DecodeData(context.Request["cdInfo"]);

        if (!string.IsNullOrEmpty(fPath) && !string.IsNullOrEmpty(fName) && !string.IsNullOrEmpty(cdInfo) && cdInfo == strEmpTCode)
        {
            // The name checked below must be that of the file the path reads.
            if (!General.IsContain(fPath.ToLower()) && Path.GetFileName(General.GetUserDataPath(context.Server.HtmlDecode(fPath))) == context.Server.HtmlDecode(fName))
            {

                // Each rule looks for the session code at a different place in the name: with code
                // E7, payslip needs "_E7_", ctc and letterwriting need "_E7", and taxprojection
                // needs "-E7". The else-if chain stops at the first match, so mydoc tries the name
                // rule before the checklist query.
                if (pageType == "payslip" && fName.Contains("_" + strEmpTCode + "_"))
                {
                    bFlag = true;
                }
                else if (pageType == "ctc" && fName.Contains("_" + strEmpTCode))
                {
                    bFlag = true;
                }
                else if (pageType == "taxprojection" && fName.Contains("-" + strEmpTCode))
                {
                    bFlag = true;
                }
                // My Documents' uploads (without the web payroll) and Form 16 Part B carry "_<code>_", the letters "_<code>", Form 16 Part A and the official Part B the PAN.
                else if ((pageType == "mydoc" || pageType == "form16-partb") && fName.Contains("_" + strEmpTCode + "_"))
                {
                    bFlag = true;
                }
                else if (pageType == "mydoc" && IsOwnMileStoneDoc(fPath, iEmpId))
                {
                    bFlag = true;
                }
                else if (pageType == "letterwriting" && fName.Contains("_" + strEmpTCode))
                {
                    bFlag = true;
                }
                else if ((pageType == "form16-parta" || pageType == "form16-partb-gov") && IsOwnPan(fName, iEmpId))
                {
                    bFlag = true;
                }

                else if (pageType == "mydochr" && General.ValidateRoleEmp("3,18") == 0)
                {
                    bFlag = true;
                }


            }
        }

        if (!bFlag)
        {
            context.Response.StatusCode = 403;
            context.Response.Write("Invalid Request");
        }

        else
            SendFile(context, fName, fPath);
    }

    private void SendFile(HttpContext context, string fileName, string filePath)
    {
        FileInfo fi = new FileInfo(General.GetUserDataPath(context.Server.HtmlDecode(filePath)));
        // The path is resolved again here, and a missing file or one whose full path falls outside
        // the user-data root gets a 404 with no body.
        if (!fi.Exists || !IsInsideUserData(fi.FullName))
        {
            context.Response.StatusCode = 404;
        }
        else {
            context.Response.Clear();
            context.Response.Buffer = true;
            context.Response.ContentType = System.Web.MimeMapping.GetMimeMapping(fileName);
            context.Response.AddHeader("Content-Disposition", "attachment; filename=\"" + fileName + "\"");
            context.Response.AddHeader("Content-Length", fi.Length.ToString());
            context.Response.AddHeader("Cache-Control", "no-store");
            // The whole file is read into memory, and CompleteRequest then skips the rest of the
            // pipeline so nothing is appended after the bytes.
            context.Response.BinaryWrite(System.IO.File.ReadAllBytes(fi.FullName));
            context.ApplicationInstance.CompleteRequest();
        }
    }

    private static bool IsOwnPan(string fileName, int empCode)
    {
        SpineHREss.EmpInfo emp = new SpineHREss.EmpInfo(Convert.ToString(HttpContext.Current.Session["Provider"]));
        emp.CallFill_EmpInfo(empCode);
        string pan = Convert.ToString(emp.PanNo ?? "");
        // An empty PAN never matches; with PAN XYZ, "XYZ_PartA.pdf" passes and "XYZPartA.pdf" does
        // not.
        return pan != "" && fileName.StartsWith(pan + "_");
    }

    // With the web payroll My Documents keeps an upload by the name it came with under its checklist item (/MileStone/<item>/<name>):
    // the employee's own checklist rows (EmpMileStone) name the files that are his.
    private static bool IsOwnMileStoneDoc(string filePath, int empCode)
    {
        var ds = new System.Web.UI.WebControls.SqlDataSource();
        new SpineHREss.EmpPersonalDetail(Convert.ToString(HttpContext.Current.Session["Provider"])).CallFill_EmpMileStone(ref ds, empCode);
        // Rows with an empty ME_DOCNAME are skipped; item Bank with document a.pdf allows exactly
        // the decoded path /MileStone/Bank/a.pdf.
        return ds.Select(System.Web.UI.DataSourceSelectArguments.Empty).Cast<System.Data.DataRowView>()
            .Any(r => Convert.ToString(r["ME_DOCNAME"]) != "" && HttpUtility.HtmlDecode(filePath) == "/MileStone/" + r["MM_NAME"] + "/" + r["ME_DOCNAME"]);
    }

    private static bool IsInsideUserData(string fullPath)
    {
        string root = General.GetUserDataPath(string.Empty);
        // An empty root falls back to the current directory.
        root = Path.GetFullPath(string.IsNullOrEmpty(root) ? "." : root);
        // The trailing separator keeps a sibling such as D:\data2 from passing as inside root
        // D:\data, and the prefix compare ignores case.
        if (!root.EndsWith(Path.DirectorySeparatorChar.ToString()) && !root.EndsWith(Path.AltDirectorySeparatorChar.ToString()))
            root += Path.DirectorySeparatorChar;
        return fullPath.StartsWith(root, StringComparison.OrdinalIgnoreCase);
    }

    public bool IsReusable
    {
        get { return false; }

    }
}
