using System;
using System.IO;
using System.Web.UI;

namespace SpineUtility
{
    /// <summary>The candidate portal's page base.</summary>
    public class BasePage : Page
    {
        /// <summary>Appends the error to the site's text error log (App_Data/ErrorLog.txt).</summary>
        protected void SendErrorToText(Exception ex)
        {
            string dir = Server.MapPath("~/App_Data");
            Directory.CreateDirectory(dir);
            File.AppendAllText(Path.Combine(dir, "ErrorLog.txt"), DateTime.Now.ToString("s") + " " + Request.Path + ": " + ex + Environment.NewLine);
        }
    }
}
