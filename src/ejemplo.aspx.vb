Imports System.Web.UI.WebControls

''' <summary>
''' Pagina de ejemplo: hace la parte de la pagina que contiene el popup. ?p= es el parametro del
''' componente, por ejemplo ?p=n|0|7
''' </summary>
Public Class ejemplo
    Inherits Page

    Protected WithEvents pop_campoReporte As samm_web.Popup
    Protected WithEvents com_campoReporte As controles_rep_pop_campoReporte

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Sustituto del ingreso del programa mayor: usuario, empresa y licencia fijos en la sesion
        Session("usuario") = 1
        Session("empresa") = "empresa1"
        Session("licencia") = "licencia1"
        If Not IsPostBack Then
            com_campoReporte.s_establecerParametro(Request.QueryString("p"))
        End If
    End Sub

    Protected Sub com_campoReporte_Aceptar(ByVal sender As Object, ByVal e As CommandEventArgs) Handles com_campoReporte.Aceptar
        pop_campoReporte.Visible = False
    End Sub
End Class
