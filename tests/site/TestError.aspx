<%@ Page Language="C#" %>
<%-- Test helper: stores a thrown error as a failing page does (GlobalFunctions.gException), then opens the error page. --%>
<script runat="server">
    protected void Page_Load(object sender, EventArgs e)
    {
        try { throw new InvalidOperationException(Request["msg"]); }
        catch (Exception ex) { SpineCommon.GlobalFunctions.gException = ex; }
        Response.Redirect("ErrorPage.aspx");
    }
</script>
