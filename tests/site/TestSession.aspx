<%@ Page Language="C#" EnableSessionState="True" %>
<%-- Test helper, deployed only by the test run: puts session values in place (?set=key:value,key:value). --%>
<script runat="server">
    protected void Page_Load(object sender, EventArgs e)
    {
        foreach (var pair in (Request["set"] ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            Session[pair.Substring(0, pair.IndexOf(':'))] = pair.Substring(pair.IndexOf(':') + 1);
        Response.Write("ok");
    }
</script>
