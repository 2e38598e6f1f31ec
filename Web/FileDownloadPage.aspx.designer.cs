// The page's control fields (the designer piece of FileDownloadPage): the controls the code-behind uses.
public partial class FileDownloadPage
{
    protected System.Web.UI.WebControls.Label lblMsg;
}
