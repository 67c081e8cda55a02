<%@ Page AutoEventWireup="false" CodeBehind="ejemplo.aspx.vb" Inherits="samm_componentes.ejemplo" %>
<%@ Register TagPrefix="samm" Namespace="samm_web" Assembly="sammcomponentes" %>
<%@ Register TagPrefix="samm" TagName="campoReporte" Src="~/rep_pop_campoReporte.ascx" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>Campo del reporte</title></head>
<body>
    <form id="frm_ejemplo" runat="server">
        <samm:Popup ID="pop_campoReporte" runat="server">
            <samm:campoReporte ID="com_campoReporte" runat="server" />
        </samm:Popup>
    </form>
</body>
</html>
