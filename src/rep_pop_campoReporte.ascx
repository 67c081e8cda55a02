<%@ Control AutoEventWireup="false" CodeBehind="rep_pop_campoReporte.ascx.vb" Inherits="samm_componentes.controles_rep_pop_campoReporte" %>
<%@ Register TagPrefix="samm" Namespace="samm_controles" Assembly="sammcomponentes" %>
<%@ Register TagPrefix="samm" Namespace="controles" Assembly="sammcomponentes" %>
<table>
    <tr>
        <td><asp:Label ID="lbl_campoReporte" runat="server" Text="res_campoReporte,campoReporte" /></td>
        <td><asp:TextBox ID="txt_campoReporte" runat="server" />
            <asp:RequiredFieldValidator ID="rfv_campo" runat="server" ControlToValidate="txt_campoReporte" Text="*" /></td>
    </tr>
    <tr>
        <td><asp:Label ID="lbl_tipoCampo" runat="server" Text="res_campoReporte,tipoCampo" /></td>
        <td><samm:controles_busquedaAvanzada ID="bus_tipoCampo" runat="server" a_str_tabla="rep_tipoCampoReporte" DataValueField="id_tipoCampoReporte" DataTextField="tipoCampoReporte" /></td>
    </tr>
    <tr>
        <td><asp:Label ID="lbl_tabla" runat="server" Text="res_campoReporte,tabla" /></td>
        <td><asp:TextBox ID="txt_tabla" runat="server" />
            <asp:RequiredFieldValidator ID="rfv_tabla" runat="server" ControlToValidate="txt_tabla" Text="*" /></td>
    </tr>
    <tr>
        <td><asp:Label ID="lbl_campoReporteCodigo" runat="server" Text="res_campoReporte,campoReporteCodigo" /></td>
        <td><asp:TextBox ID="txt_carpoReporteCodigo" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txt_carpoReporteCodigo" Text="*" /></td>
    </tr>
    <tr>
        <td><asp:Label ID="lbl_esParamero" runat="server" Text="res_campoReporte,esParametro" /></td>
        <td><asp:RadioButtonList ID="rbl_esParamtero" runat="server" RepeatDirection="Horizontal">
                <asp:ListItem Value="1" Text="res_campoReporte,si" />
                <asp:ListItem Value="0" Text="res_campoReporte,no" />
            </asp:RadioButtonList>
            <asp:RequiredFieldValidator ID="rfv_esparametro" runat="server" ControlToValidate="rbl_esParamtero" Text="*" /></td>
    </tr>
    <tr>
        <td><asp:Label ID="lbl_esSerie" runat="server" Text="res_campoReporte,esSerie" /></td>
        <td><asp:RadioButtonList ID="rbl_esSerie" runat="server" RepeatDirection="Horizontal">
                <asp:ListItem Value="1" Text="res_campoReporte,si" />
                <asp:ListItem Value="0" Text="res_campoReporte,no" />
            </asp:RadioButtonList>
            <asp:RequiredFieldValidator ID="rfv_serie" runat="server" ControlToValidate="rbl_esSerie" Text="*" /></td>
    </tr>
    <tr>
        <td><asp:Label ID="lbl_parametro" runat="server" Text="res_campoReporte,parametro" /></td>
        <td><asp:TextBox ID="txt_parametro" runat="server" /></td>
    </tr>
</table>
<asp:Label ID="lbl_mensaje" runat="server" />
<samm:BotonImagen ID="bti_guardar" runat="server" AlternateText="Guardar" />
