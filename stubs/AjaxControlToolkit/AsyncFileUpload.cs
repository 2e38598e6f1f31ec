// Stand-in for AjaxControlToolkit (not served by NuGet here): a file input whose file, posted with the form, raises UploadedComplete on the server;
// in the browser a chosen file is posted at once with the form's fields, and the client's started, complete and error functions are called.
using System;
using System.Linq;
using System.Web;
using System.Web.UI;

namespace AjaxControlToolkit
{
    /// <summary>
    /// Carries only the file's name and size in this stub, unlike the toolkit's own arguments,
    /// which also give the upload's state and a status message.
    /// </summary>
    public class AsyncFileUploadEventArgs : EventArgs
    {
        public AsyncFileUploadEventArgs(string fileName, string fileSize) { FileName = fileName; FileSize = fileSize; }
        public string FileName { get; }
        public string FileSize { get; }
    }

    public class AsyncFileUpload : System.Web.UI.WebControls.WebControl
    {
        public AsyncFileUpload() : base(HtmlTextWriterTag.Input) { }

        public string OnClientUploadError { get; set; }
        public string OnClientUploadComplete { get; set; }
        public string OnClientUploadStarted { get; set; }
        public event EventHandler<AsyncFileUploadEventArgs> UploadedComplete;
        public event EventHandler<AsyncFileUploadEventArgs> UploadedFileError;

        public HttpPostedFile PostedFile { get; private set; }
        public bool HasFile => PostedFile != null && PostedFile.ContentLength > 0;
        public string FileName => HasFile ? System.IO.Path.GetFileName(PostedFile.FileName) : "";
        public void SaveAs(string path) => PostedFile.SaveAs(path);

        protected override void OnPreRender(EventArgs e)
        {
            base.OnPreRender(e);
            Page.Form.Enctype = "multipart/form-data";
            if (Visible && Enabled)
                ExtenderControlBase.Register(this, "AjaxControlToolkit.upload(" + string.Join(",", new[] { ClientID, OnClientUploadStarted, OnClientUploadComplete, OnClientUploadError }.Select(s => System.Web.HttpUtility.JavaScriptStringEncode(s ?? "", true))) + ");");
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            PostedFile = Page.Request.Files[UniqueID];
            if (PostedFile == null || PostedFile.FileName == "") return;
            var args = new AsyncFileUploadEventArgs(FileName, PostedFile.ContentLength.ToString());
            (HasFile ? UploadedComplete : UploadedFileError)?.Invoke(this, args);
        }

        protected override void AddAttributesToRender(HtmlTextWriter writer)
        {
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "file");
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID);
            base.AddAttributesToRender(writer);
        }
    }
}
