<%@ Page AutoEventWireup="false" Inherits="admin_remotesessions_default" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
<title>Remote Sessions</title>
<asp:Literal ID="litHead" runat="server" />
</head>
<body>
<form id="form1" runat="server">
<asp:LinkButton ID="CredentialsButton" runat="server" Text="Credentials" />
<asp:LinkButton ID="RecordedSessionsButton" runat="server" Text="Recorded Sessions" />
<asp:LinkButton ID="ConfigureGatewayButton" runat="server" Text="Configure Gateway" />
</form>
</body>
</html>
