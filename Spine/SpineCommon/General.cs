using System;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.Configuration;

namespace SpineCommon
{
    /// <summary>The site's common helpers: session, encoding of query values, user-data paths, themes.</summary>
    public static class General
    {
        static HttpContext Context => HttpContext.Current;

        /// <summary>The theme the user chose on the master (Session or cookie EmpTheme) where a theme class has that name, else the web setup's ApplicationTheme (Session SpineThemeId).</summary>
        public static string MobileTheme
        {
            get
            {
                string chosen = Convert.ToString(Context.Session?["EmpTheme"] ?? Context.Request.Cookies["EmpTheme"]?["EmpTheme"]);
                if (new[] { "Blue", "Green", "Orange", "Red" }.Contains(chosen)) return chosen;
                switch (Convert.ToString(Context.Session?["SpineThemeId"]))
                {
                    case "2": return "Green";
                    case "3": return "Orange";
                    case "4": return "Red";
                    default: return "Blue";
                }
            }
        }

        /// <summary>Reversible encoding of values in query strings and cookies (URL-safe Base64).</summary>
        public static string EncodeData(string value)
        {
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(value ?? "")).TrimEnd('=').Replace('+', '-').Replace('/', '_');
        }

        public static string DecodeData(string value)
        {
            try
            {
                string s = (value ?? "").Trim().Replace('-', '+').Replace('_', '/').Replace(' ', '+');
                return Encoding.UTF8.GetString(Convert.FromBase64String(s.PadRight(s.Length + (4 - s.Length % 4) % 4, '=')));
            }
            catch (FormatException)
            {
                return "";
            }
        }

        /// <summary>A fresh 16-character key for the page's AES password encryption.</summary>
        public static string Random16()
        {
            const string chars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789";
            var bytes = new byte[16];
            using (var rng = RandomNumberGenerator.Create()) rng.GetBytes(bytes);
            return new string(bytes.Select(b => chars[b % chars.Length]).ToArray());
        }

        /// <summary>Decrypts what the page's script encrypted: AES-CBC, PKCS7, the key as key and IV, Base64 text.</summary>
        public static string DecryptStringAES(string cipherText, string key)
        {
            try
            {
                using (var aes = Aes.Create())
                {
                    aes.Key = aes.IV = Encoding.UTF8.GetBytes(key);
                    var data = Convert.FromBase64String(cipherText);
                    return Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(data, 0, data.Length));
                }
            }
            catch (Exception)
            {
                return "";
            }
        }

        /// <summary>False, after sending the request to the process-mode notice, when the page is in the session's process-mode restriction list (set by the master page).</summary>
        public static bool ValidateProcessModePageAccess(string appRelPath, string query)
        {
            try
            {
                var list = Context.Session["ProcessModePageRestrictList"] as System.Collections.Generic.List<System.Collections.Generic.KeyValuePair<string, string>>;
                if (list == null || !list.Any(p => string.Equals(p.Key, appRelPath, StringComparison.OrdinalIgnoreCase) && (p.Value == "" || (query ?? "").Contains(p.Value)))) return true;
            }
            catch (Exception)
            {
                Context.Response.Redirect("~/ProcessMode.aspx?reqFail=1");
                return false;
            }
            Context.Response.Redirect("~/ProcessMode.aspx");
            return false;
        }

        /// <summary>The signed-in employee; without one the request goes to the error page ("Session Expired"), which itself gets 0.</summary>
        public static int GetCurrentEmp()
        {
            object emp = Context.Session?["EmpCode"];
            if (emp == null && !Context.Request.Path.EndsWith("/ErrorPage.aspx", StringComparison.OrdinalIgnoreCase))
                Context.Response.Redirect("~/ErrorPage.aspx");
            return Convert.ToInt32(emp ?? 0);
        }

        /// <summary>0 when the signed-in employee is in one of the web user groups (e.g. "3,18"); otherwise sends the request to the error page.</summary>
        public static int ValidateRoleEmp(string roles)
        {
            string groups = Convert.ToString(new SpineDBCommon.Interface.DBCommon(Convert.ToString(Context.Session["Provider"])).Scalar("SELECT WebUserGroupIds FROM empinfo WHERE emp_code = @p0", GetCurrentEmp()));
            if (groups.Split(',').Intersect(roles.Split(',')).Any()) return 0;
            Context.Response.Redirect("~/ErrorPage.aspx");
            return 1;
        }

        /// <summary>DecodeData of a manager-desk link's employee (MgrDesk), "" without one; sends the request to the error page unless the signed-in employee is that employee's manager (empinfo.apr_emp_code).</summary>
        public static string DecodeMgrDesk(string mgrDesk)
        {
            string emp = DecodeData(mgrDesk);
            if (emp == "" || Convert.ToString(new SpineDBCommon.Interface.DBCommon(Convert.ToString(Context.Session["Provider"])).Scalar("SELECT apr_emp_code FROM empinfo WHERE emp_code = @p0", Convert.ToInt32(emp))) == Convert.ToString(GetCurrentEmp())) return emp;
            Context.Response.Redirect("~/ErrorPage.aspx");
            return "";
        }

        /// <summary>True when the signed-in employee is in one of the web user groups (e.g. "3,4").</summary>
        public static bool IsHRUser(string roles)
        {
            string groups = Convert.ToString(new SpineDBCommon.Interface.DBCommon(Convert.ToString(Context.Session["Provider"])).Scalar("SELECT WebUserGroupIds FROM empinfo WHERE emp_code = @p0", GetCurrentEmp()));
            return groups.Split(',').Intersect(roles.Split(',')).Any();
        }

        /// <summary>The menu id of the page (path before the query) when one of the signed-in employee's web user groups has its menu; else 0.</summary>
        public static int ValidatePageAccess(string url)
        {
            var db = new SpineDBCommon.Interface.DBCommon(Convert.ToString(Context.Session["Provider"]));
            string[] groups = Convert.ToString(db.Scalar("SELECT WebUserGroupIds FROM empinfo WHERE emp_code = @p0", GetCurrentEmp())).Split(',');
            foreach (System.Data.DataRow r in db.Table("SELECT MenuId, WebUserGroupIds FROM menu_info WHERE PageUrl = @p0", (url ?? "").Split('?')[0]).Rows)
                if (Convert.ToString(r["WebUserGroupIds"]).Split(',').Intersect(groups).Any()) return Convert.ToInt32(r["MenuId"]);
            return 0;
        }

        public static bool IsWebPayrollDB() => Convert.ToBoolean(Context.Session["IsWebPayrollDB"] ?? false);

        /// <summary>Set by the onboarding pages (coc=1): the employee being taken on.</summary>
        public static bool NewEmployee { get; set; }

        public enum SpecialChar { SpclChkAllField, Address }

        /// <summary>True when the text holds only the characters the kind allows: letters, digits, space and . , - ( ) /; an address also # &amp; ' :.</summary>
        public static bool SpecialChars(string value, SpecialChar kind) =>
            Regex.IsMatch(value ?? "", kind == SpecialChar.Address ? @"^[A-Za-z0-9 .,\-()/#&':]*$" : @"^[A-Za-z0-9 .,\-()/]*$");

        /// <summary>The upload types of OT documents.</summary>
        public static string DocExtensions3 => ".pdf,.jpg,.jpeg,.png";

        public static DateTime getDateTimeNow() => DateTime.Now;

        /// <summary>The sum of two hour values written h.mm (hours, then minutes as hundredths).</summary>
        public static double AddOTHrs(double a, double b)
        {
            int m = Minutes(a) + Minutes(b);
            return m / 60 + m % 60 / 100.0;
        }

        static int Minutes(double hm) => (int)hm * 60 + (int)Math.Round((hm - (int)hm) * 100);

        /// <summary>SpecialChars of a text field (SpclChkAllField).</summary>
        public static bool SpecialChars(string value) => SpecialChars(value, SpecialChar.SpclChkAllField);

        /// <summary>The upload types of documents.</summary>
        public static string DocExtensions1 => ".pdf,.jpg,.jpeg,.png,.doc,.docx";

        /// <summary>False, with the reason, when no file is given or its name, type or size is outside the options.</summary>
        public static bool ValidateUploadDocument(System.Web.UI.WebControls.FileUpload upload, string fileName, DocOption option, ref string errMsg)
        {
            if (!upload.HasFile) errMsg = "Please select document to upload";
            else if (fileName.Length > option.DocLength) errMsg = "File name should not be more than " + option.DocLength + " characters.";
            else if (!option.DocExtensions.Split(',').Contains(Path.GetExtension(fileName).ToLower())) errMsg = "Only " + option.DocExtensions + " files are allowed.";
            else if (upload.PostedFile.ContentLength > (int)option.DocSize) errMsg = "File size should not be more than " + (int)option.DocSize / 1024 + " KB.";
            else return true;
            return false;
        }

        public static bool SaveFile(System.Web.UI.WebControls.FileUpload upload, string path)
        {
            if (!upload.HasFile) return false;
            upload.SaveAs(path);
            return File.Exists(path);
        }

        public static bool CheckFileExists_Delete(string path, ref string errMsg)
        {
            try
            {
                if (File.Exists(path)) File.Delete(path);
                return true;
            }
            catch (Exception e)
            {
                errMsg = e.Message;
                return false;
            }
        }

        public static bool CheckDirectoryExists_Create(string path) => Directory.CreateDirectory(path).Exists;

        /// <summary>The physical folder of a user-data path: the common folder (MapDocPath) or the site's UserData folder.</summary>
        public static string GetUserDataPath(string path)
        {
            string root = Convert.ToString(Context.Session?["MapDocPath"]);
            if (root == "") root = "UserData";
            if (Convert.ToString(Context.Session?["UseCommonUserData"]) != "Y") root = Context.Server.MapPath("~/" + root);
            return Path.Combine(root, (path ?? "").Replace('\\', '/').TrimStart('/'));
        }

        /// <summary>The physical path of a file in a user-data folder.</summary>
        public static string GetUserDataPath(string path, string file) => Path.Combine(GetUserDataPath(path), (file ?? "").TrimStart('/', '\\'));

        public static bool CheckFileExists(string path) => File.Exists(path);

        /// <summary>The URL of an image of the user-data folder (the one GetUserDataPath finds it in).</summary>
        public static string GetImagePath(string path, string file, string prefix)
        {
            string root = Convert.ToString(Context.Session?["MapDocPath"]);
            string p = ((path ?? "") + (string.IsNullOrEmpty(file) ? "" : "/" + file)).Replace('\\', '/').Replace("//", "/").TrimStart('/');
            return prefix + (root == "" ? "UserData" : root.Trim('/')) + "/" + p;
        }

        public static bool CheckDirectoryExists(string path) => Directory.Exists(path);

        public static void SaveAppSettings(string key, string value)
        {
            var config = WebConfigurationManager.OpenWebConfiguration("~");
            if (config.AppSettings.Settings[key] == null) config.AppSettings.Settings.Add(key, value);
            else config.AppSettings.Settings[key].Value = value;
            config.Save(ConfigurationSaveMode.Modified);
        }

        /// <summary>The host the site is called by: the first part of the licence key.</summary>
        public static string ReturnDomainName() => Context.Request.Url.Host;

        /// <summary>True when the user name holds only letters, digits and . _ - @.</summary>
        public static bool SpecialCharsForUserName(string userName) => Regex.IsMatch(userName ?? "", "^[A-Za-z0-9._@-]*$");

        public static void LogUIException(Exception ex, string message)
        {
            string dir = Context.Server.MapPath("~/App_Data");
            Directory.CreateDirectory(dir);
            File.AppendAllText(Path.Combine(dir, "UIException.log"), DateTime.Now.ToString("s") + " " + message + ": " + ex + Environment.NewLine);
        }

        /// <summary>An upgrade is allowed only to a valid, unexpired licence.</summary>
        public static bool AllowUpgrade(string userKey)
        {
            var licence = new SelmeZo.SelmeZo();
            if (!licence.ValidateHRMobile(userKey)) return false;
            DateTime exp;
            return !DateTime.TryParseExact(Convert.ToString(licence.ExpDate), "dd/MM/yyyy", null, System.Globalization.DateTimeStyles.None, out exp) || exp >= DateTime.Today;
        }

        /// <summary>After an upgrade of a web payroll database: its templates into the user data.</summary>
        public static void copyFiles() => CopyFolder(Context.Server.MapPath("~/Templates"), GetUserDataPath("/Templates"));

        public static void copyMileStone() => CopyFolder(Context.Server.MapPath("~/MileStone"), GetUserDataPath("/MileStone"));

        /// <summary>Moves the site's trained faces into the user data, keeping a copy in the copied folder.</summary>
        public static void copyAllFiles_FaceApi(string source, string destination, string copied)
        {
            if (!Directory.Exists(source)) return;
            CopyFolder(source, destination);
            CopyFolder(source, copied);
            Directory.Delete(source, true);
        }

        static void CopyFolder(string source, string destination)
        {
            if (!Directory.Exists(source)) return;
            foreach (var file in Directory.GetFiles(source, "*", SearchOption.AllDirectories))
            {
                string target = Path.Combine(destination, file.Substring(source.TrimEnd('/', '\\').Length + 1));
                Directory.CreateDirectory(Path.GetDirectoryName(target));
                File.Copy(file, target, true);
            }
        }

        public static string MaskEmailID(string email)
        {
            email = email ?? "";
            int at = email.IndexOf('@');
            if (at <= 2) return email;
            return email.Substring(0, 2) + new string('*', at - 2) + email.Substring(at);
        }

        public static string MaskMobileNo(string mobile)
        {
            mobile = mobile ?? "";
            return mobile.Length <= 4 ? mobile : new string('*', mobile.Length - 4) + mobile.Substring(mobile.Length - 4);
        }

        /// <summary>The link that downloads a file of a user-data folder (FileDownloadPage.aspx); appDir "Y" for a file under the site.</summary>
        public static string GetDownloadURL(string path, string file, string appDir, string prefix, bool a5)
        {
            return prefix + "FileDownloadPage.aspx?fpath=" + EncodeData(Path.Combine(path ?? "", (file ?? "").TrimStart('/', '\\'))) + "&fname=" + EncodeData(file) + (string.IsNullOrEmpty(appDir) ? "" : "&appd=" + EncodeData(appDir));
        }

        /// <summary>The month number ("01".."12") of a month's name, full or short.</summary>
        public static string ReturnMonthID(string monthName) => DateTime.ParseExact(monthName.Trim(), new[] { "MMMM", "MMM" }, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None).ToString("MM");

        /// <summary>Saves the upload at the path, creating its folder; false with the reason when it fails.</summary>
        public static bool SaveFile_CreateDir(System.Web.UI.WebControls.FileUpload upload, string path, ref string errMsg)
        {
            try
            {
                Directory.CreateDirectory(Path.GetDirectoryName(path));
                upload.SaveAs(path);
                return true;
            }
            catch (Exception e)
            {
                errMsg = e.Message;
                return false;
            }
        }

        /// <summary>False when the text holds one of the characters > &lt; % /.</summary>
        public static bool IsSpecialCharsAllow(string value) => (value ?? "").IndexOfAny(new[] { '>', '<', '%', '/' }) < 0;

        /// <summary>Whether the text is a date or a time in the program's formats (dd-MMM-yy as FormatDate style 6 writes it, dd-MMM-yyyy, dd/MM/yyyy; HH:mm, HH:mm:ss, hh:mm tt).</summary>
        public static bool ValidateDate(string date) => DateTime.TryParseExact((date ?? "").Trim(), new[] { "d-MMM-yy", "d-MMM-yyyy", "d/M/yyyy", "H:mm", "H:mm:ss", "hh:mm tt" },
            System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, out _);

        /// <summary>Whether an attachment of the extension (".pdf") may be uploaded (DocExtensions1).</summary>
        public static bool ValidateUploadFileType(string ext) => DocExtensions1.Split(',').Contains((ext ?? "").ToLower());

        public static bool DeleteFile(string path) { File.Delete(path); return true; }

        /// <summary>True when a requested path names a parent folder or a configuration file: such a download is refused.</summary>
        public static bool IsContain(string path) => (path ?? "").Contains("..") || (path ?? "").ToLower().Contains(".config");

        /// <summary>The user-data folder of a kind of document ("payslip", "TaxProjection", "Form16", "CTC"): "/Payslip", ...</summary>
        public static string getSubDirectoryPath(string kind) => "/" + char.ToUpper(kind[0]) + kind.Substring(1);

        public static void CreateDirectory(string path) => Directory.CreateDirectory(path);

        /// <summary>The caption of the employee's head of department (approver).</summary>
        public static string HODCaption => "HOD";

        public static bool ValidateUploadDocument(AjaxControlToolkit.AsyncFileUpload upload, string fileName, DocOption option, ref string errMsg)
        {
            if (!upload.HasFile) errMsg = "Please select document to upload";
            else if (fileName.Length > option.DocLength) errMsg = "File name should not be more than " + option.DocLength + " characters.";
            else if (!option.DocExtensions.Split(',').Contains(Path.GetExtension(fileName).ToLower())) errMsg = "Only " + option.DocExtensions + " files are allowed.";
            else if (upload.PostedFile.ContentLength > (int)option.DocSize) errMsg = "File size should not be more than " + (int)option.DocSize / 1024 + " KB.";
            else return true;
            return false;
        }

        public static bool SaveFile(AjaxControlToolkit.AsyncFileUpload upload, string path)
        {
            if (!upload.HasFile) return false;
            upload.SaveAs(path);
            return File.Exists(path);
        }

        /// <summary>Whether the body temperature entered is a valid temperature; err gets the reason when not. One above the maximum (max) is valid: the caller
        /// saves the mark and then warns of it.</summary>
        public static bool ValidateBodyTemp(string temp, decimal max, ref string err)
        {
            if (!decimal.TryParse(temp, out decimal t) || t <= 0) { err = "Please enter valid body temperature."; return false; }
            return true;
        }
    }
}
