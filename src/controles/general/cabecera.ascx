<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="cabecera.ascx.vb" Inherits="samm_controles.controles_general_cabecera" %>
<div class="cabecera">
    <img id="img_cliente" runat="server" alt="" />
    <img id="imgCargo" runat="server" src="../../images/personajes/imagen-usuario.jpg" alt="" />
    <asp:HyperLink ID="hpl_usuario" runat="server" />
    <asp:Label ID="lblPerfil" runat="server" />
    <asp:Label ID="lblTiempo" runat="server" />
    <asp:DropDownList ID="drpEmpresa" runat="server" AutoPostBack="true" />
    <asp:Label ID="lbl_empresa" runat="server" />
    <asp:HyperLink ID="HyperLink2" runat="server" />
    <asp:Panel ID="panelDetalleVersion" runat="server">
        <asp:Label ID="lblBocadilloVers" runat="server" />
        <asp:Image ID="bti_detalleVersion_updated" runat="server" ImageUrl="~/images/interfaz/version_actualizada.png" />
        <asp:Image ID="bti_detalleVersion_outdated" runat="server" ImageUrl="~/images/interfaz/version_desactualizada.png" />
        <asp:Label ID="lbl_versionActual" runat="server" /> <asp:Label ID="lbl_versionActualValor" runat="server" />
        <asp:Label ID="lbl_versionLiberada" runat="server" /> <asp:Label ID="lbl_versionLiberadaValor" runat="server" />
        <asp:Label ID="lbl_mensajeError" runat="server" Visible="false" />
        <asp:Label ID="lbl_verDetalleVersionCliente" runat="server" Visible="false" />
        <asp:Label ID="lbl_verDetalleMejoras" runat="server" Visible="false" />
    </asp:Panel>
    <asp:Table ID="tbl_final" runat="server">
        <asp:TableRow><asp:TableCell ID="tcll_celda" runat="server" /></asp:TableRow>
    </asp:Table>
</div>
<div class="cabeceraT">
    <img id="img_clienteT" runat="server" alt="" />
    <img id="imgCargoT" runat="server" src="../../images/personajes/imagen-usuario.jpg" alt="" />
    <asp:HyperLink ID="hpl_usuarioT" runat="server" />
    <asp:Label ID="lblPerfilT" runat="server" />
    <asp:Label ID="lblTiempoT" runat="server" />
    <asp:DropDownList ID="drpEmpresaT" runat="server" />
    <asp:Label ID="lbl_empresaT" runat="server" />
    <asp:HyperLink ID="HyperLink2T" runat="server" />
</div>
