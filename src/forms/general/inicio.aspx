<%@ Page Language="vb" AutoEventWireup="false" %>
<%@ Register TagPrefix="samm" TagName="cabecera" Src="~/controles/general/cabecera.ascx" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>Inicio</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <samm:cabecera ID="cabecera" runat="server" />
    </form>
</body>
</html>
