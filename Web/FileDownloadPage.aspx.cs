/*
 * Serves a file as a download attachment, with its location chosen by query values. Page_Load
 * decodes fpath, fname and appd into fields and refuses the request when General.IsContain flags
 * the lower-cased path. Otherwise it hands the name and path to one of two senders. An appd of Y
 * maps the path under the web application, and any other value resolves it under the user data
 * path. Each sender streams the file only when it exists and IsWithinFolder places it under the
 * matching root.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;

using System.IO;

public partial class FileDownloadPage : System.Web.UI.Page
{
    #region "Variable(s)"

    /// <summary>
    /// These start empty, so a missing query value leaves an empty string rather than null.
    /// </summary>
    private string mFileName = "";
    private string mFilePath = "";
    private string mAppDirectory = "";

    #endregion

    #region "Page Load"

    protected void Page_Load(object sender, EventArgs e)
    {
        if (Request["fpath"] != null)
        {
            mFilePath = General.DecodeData(Convert.ToString(Request["fpath"]));
        }

        if (Request["fname"] != null)
        {
            mFileName = General.DecodeData(Convert.ToString(Request["fname"]));
        }

        if (Request["appd"] != null)
        {
            mAppDirectory = General.DecodeData(Convert.ToString(Request["appd"]));
        }

        if (General.IsContain(mFilePath.Trim().ToLower()))
        {
            lblMsg.Text = "Invalid Request";
        }
        else
        {
            // Both name and path must be non-empty; otherwise nothing is sent and the page renders
            // normally.
            if (mFileName != "" && mFilePath != "")
            {
                // ToUpper makes the test case-insensitive, so both y and Y select the
                // application-relative sender.
                if (Convert.ToString(mAppDirectory ?? "").ToUpper() == "Y")
                {
                    FileMangerLocal(mFileName, mFilePath);
                }
                else
                {
                    FileManger(mFileName, mFilePath);
                }
            }
        }
    }
    #endregion


    #region "Method(s)"

    private void FileManger(string fileName, string filePath)
    {
        try
        {
            FileInfo file = new FileInfo(General.GetUserDataPath(Server.HtmlDecode(filePath)));

            // The check uses the resolved full name, so a path that resolves outside the user data
            // root gets the error message even when the file exists.
            if (file.Exists == true && IsWithinFolder(General.GetUserDataPath(string.Empty), file.FullName))
            {
                string ContentType = "";
                string FileName = "";
                string FilePath = "";

                ContentType = System.Web.MimeMapping.GetMimeMapping(fileName);
                FileName = fileName;
                FilePath = filePath;
                FilePath = file.FullName;

                HttpResponse Response = HttpContext.Current.Response;
                Response.ClearContent();
                Response.Clear();

                // GetMimeMapping works from the name's extension, and text/plain covers an empty
                // result.
                if (Convert.ToString(ContentType ?? "") == "")
                {
                    Response.ContentType = "text/plain";
                }
                else
                {
                    Response.ContentType = ContentType;
                }

                Response.AddHeader("Content-Disposition", "attachment; filename=" + FileName);
                Response.TransmitFile(FilePath);
                Response.Flush();
                // Ending the response after the transmit keeps page markup from following the file
                // bytes.
                Response.End();
            }
            else
            {
                Response.Write("Invalid file request !");
            }
        }
        catch (FileNotFoundException)
        {
            //File not found.
        }
    }

    private void FileMangerLocal(string fileName, string filePath)
    {
        try
        {
            FileInfo file = new FileInfo(Request.MapPath(Server.HtmlDecode(filePath)));

            if (file.Exists == true && IsWithinFolder(Request.PhysicalApplicationPath, file.FullName))
            {
                string FileName = "";
                string FilePath = "";

                FileName = fileName;
                FilePath = filePath;
                FilePath = file.FullName;

                HttpResponse Response = HttpContext.Current.Response;
                Response.ClearContent();
                Response.Clear();
                Response.ContentType = "text/plain";
                // Commas in the name become spaces before it goes into the header value.
                Response.AddHeader("Content-Disposition", "attachment; filename=" + FileName.Replace(",", " ") + ";");

                Response.TransmitFile(FilePath);
                Response.Flush();
                Response.End();
            }
            else
            {
                Response.Write("Requested file does not exist on the server.");
            }
        }
        catch (FileNotFoundException)
        {
            //File not found.
        }
        catch (Exception)
        {
        }
    }

    private static bool IsWithinFolder(string baseFolder, string fullPath)
    {
        string root = Path.GetFullPath(string.IsNullOrEmpty(baseFolder) ? "." : baseFolder);
        // The trailing separator stops a sibling folder sharing the root's prefix from matching:
        // with root C:\data\, the path C:\data2\x.txt fails and C:\data\x.txt passes.
        if (!root.EndsWith(Path.DirectorySeparatorChar.ToString()))
        {
            root += Path.DirectorySeparatorChar;
        }
        return Path.GetFullPath(fullPath).StartsWith(root, StringComparison.OrdinalIgnoreCase);
    }

    #endregion
}
