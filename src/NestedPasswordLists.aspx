<%@ Page AutoEventWireup="false" Inherits="admin_passwords_nestedpasswordlists" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Nested Password Lists</title>
    <asp:Literal ID="litHead" runat="server" />
    <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server" />
</head>
<body>
    <form id="form1" runat="server">
        <telerik:RadScriptManager ID="RadScriptManager1" runat="server" />
        <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" />
        <telerik:RadAjaxPanel ID="MainPanel" runat="server">
            <asp:Image ID="Image2" runat="server" ImageUrl="~/images/nav-osc.png" />
            <telerik:RadCodeBlock ID="RadCodeBlock3" runat="server" />
            <telerik:RadTreeView ID="RadTreeView1" runat="server" />
            <asp:LinkButton ID="CloseButton" runat="server" Text="Close" OnClientClick="window.close(); return false;" />
        </telerik:RadAjaxPanel>
    </form>
</body>
</html>
