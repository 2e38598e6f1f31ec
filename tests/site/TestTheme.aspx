<%@ Page Language="C#" %>
<%-- Test helper: a page whose theme is the one named in ?theme=. --%>
<script runat="server">
    protected void Page_PreInit(object sender, EventArgs e) { Theme = Request["theme"]; }
</script>
<html><head runat="server"><title>theme</title></head><body></body></html>
