' Drives a popup form for one report field record that either edits or creates the record, or
' confirms its removal, depending on a pipe-delimited parameter string. s_establecerParametro
' parses that string and stores it in view state and in the popup object. It then either fills the
' inputs from the data layer or switches to a confirm-only layout, and localizes the captions. On
' the button click the same string chooses between saving and deactivating, and an empty message
' from the data layer counts as success and raises OnAceptar to the host.
Imports System.Web.UI.WebControls
Imports samm_web

Partial Class controles_rep_pop_campoReporte
    Inherits Componente
    ''' <summary>
    ''' Codigo del formulario
    ''' </summary>
    ''' <remarks></remarks>
#Region "codigo"
#Region "propiedades"
    ''' <summary>
    ''' propiedades el formolario
    ''' </summary>
    ''' <remarks></remarks>
    Public Property a_str_parametro() As String
        Get
            Return ViewState("a_str_parametro")
        End Get
        Set(ByVal value As String)
            ViewState("a_str_parametro") = value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Expects "mode|recordId|reportId": "n|0|5" opens a blank form for a new field of report 5,
    ''' "n|12|5" loads record 12, and a first field other than n shows the deletion prompt for
    ''' record 12. The second field is converted to the numeric record id, so it must hold digits.
    ''' Captions are localized last, after either layout is set.
    ''' </summary>
    Public Overrides Sub s_establecerParametro(ByVal p_str As String)
        a_obj_pop.a_str_parametro = p_str
        a_int_idRegistro = p_str.Split("|")(1)
        a_str_parametro = p_str
        If p_str.Split("|")(0) = "n" Then
            s_enlazarCampos(p_str)

        Else
            s_enlazarEliminar()
        End If
        s_inicializarControles()
    End Sub

    Private Sub s_enlazarEliminar()
        lbl_mensaje.Text = web.f_str_textoDesdeArchivoRecurso("res_mensajes", "confirmarEliminacion")
        lbl_campoReporte.Visible = False
        lbl_esParamero.Visible = False
        lbl_esSerie.Visible = False
        lbl_tabla.Visible = False
        lbl_tipoCampo.Visible = False
        txt_campoReporte.Visible = False
        txt_parametro.Visible = False
        txt_tabla.Visible = False
        bus_tipoCampo.Visible = False
        ' With validation off, the confirm click still posts back even though the hidden inputs
        ' may be empty or invalid.
        bti_guardar.CausesValidation = False
        rbl_esParamtero.Visible = False
        rbl_esSerie.Visible = False
        lbl_parametro.Visible = False
        lbl_campoReporteCodigo.Visible = False
        txt_carpoReporteCodigo.Visible = False

    End Sub

    Private Sub s_enlazarCampos(ByVal p_str As String)
        Dim lc_obj_campoReporte As capadatos.samm_datos.rep_campoReporte
        lc_obj_campoReporte = New capadatos.samm_datos.rep_campoReporte(p_str.Split("|")(1), web.f_int_usuarioActual)
        txt_campoReporte.Text = lc_obj_campoReporte.a_str_campoReporte
        txt_tabla.Text = lc_obj_campoReporte.a_str_tabla
        txt_parametro.Text = lc_obj_campoReporte.a_str_valorDefecto
        ' The boolean is stored as 1 or 0, so both radio lists are expected to hold items with
        ' those values, and s_guardar reads them back the same way.
        rbl_esParamtero.SelectedValue = IIf(lc_obj_campoReporte.a_bol_esParametro, 1, 0)
        rbl_esSerie.SelectedValue = IIf(lc_obj_campoReporte.a_bol_esSerie, 1, 0)
        txt_carpoReporteCodigo.Text = lc_obj_campoReporte.a_str_campoReporte_codigo
        bus_tipoCampo.ValorSeleccionado = lc_obj_campoReporte.a_int_id_tipoCampoReporte
        lc_obj_campoReporte = Nothing
    End Sub

    Private Sub s_inicializarControles()
        Dim lc_rbl_lista As RadioButtonList


        ' A caption of the form "file,key" is treated as a resource reference and replaced with
        ' the text looked up there. Text without a comma is left alone, so a caption resolved on
        ' an earlier call is not looked up again unless the resolved text itself contains a comma.
        If lbl_campoReporte.Text.Contains(",") Then
            lbl_campoReporte.Text = web.f_str_textoDesdeArchivoRecurso(lbl_campoReporte.Text.Split(",")(0), lbl_campoReporte.Text.Split(",")(1))
        End If
        If lbl_esParamero.Text.Contains(",") Then
            lbl_esParamero.Text = web.f_str_textoDesdeArchivoRecurso(lbl_esParamero.Text.Split(",")(0), lbl_esParamero.Text.Split(",")(1))
        End If
        If lbl_esSerie.Text.Contains(",") Then
            lbl_esSerie.Text = web.f_str_textoDesdeArchivoRecurso(lbl_esSerie.Text.Split(",")(0), lbl_esSerie.Text.Split(",")(1))
        End If
        If lbl_tabla.Text.Contains(",") Then
            lbl_tabla.Text = web.f_str_textoDesdeArchivoRecurso(lbl_tabla.Text.Split(",")(0), lbl_tabla.Text.Split(",")(1))
        End If
        If lbl_tipoCampo.Text.Contains(",") Then
            lbl_tipoCampo.Text = web.f_str_textoDesdeArchivoRecurso(lbl_tipoCampo.Text.Split(",")(0), lbl_tipoCampo.Text.Split(",")(1))
        End If
        If lbl_parametro.Text.Contains(",") Then
            lbl_parametro.Text = web.f_str_textoDesdeArchivoRecurso(lbl_parametro.Text.Split(",")(0), lbl_parametro.Text.Split(",")(1))
        End If
        If lbl_campoReporteCodigo.Text.Contains(",") Then
            lbl_campoReporteCodigo.Text = web.f_str_textoDesdeArchivoRecurso(lbl_campoReporteCodigo.Text.Split(",")(0), lbl_campoReporteCodigo.Text.Split(",")(1))
        End If
        'radiobutton lista 
        lc_rbl_lista = rbl_esParamtero
        ' Only the first item is tested, but both are translated, so the two items are expected to
        ' be in file,key form together.
        If lc_rbl_lista.Items(0).Text.Contains(",") Then
            lc_rbl_lista.Items(0).Text = web.f_str_textoDesdeArchivoRecurso(lc_rbl_lista.Items(0).Text.Split(",")(0), lc_rbl_lista.Items(0).Text.Split(",")(1))
            lc_rbl_lista.Items(1).Text = web.f_str_textoDesdeArchivoRecurso(lc_rbl_lista.Items(1).Text.Split(",")(0), lc_rbl_lista.Items(1).Text.Split(",")(1))
        End If
        lc_rbl_lista = Nothing
        lc_rbl_lista = rbl_esSerie
        If lc_rbl_lista.Items(0).Text.Contains(",") Then
            lc_rbl_lista.Items(0).Text = web.f_str_textoDesdeArchivoRecurso(lc_rbl_lista.Items(0).Text.Split(",")(0), lc_rbl_lista.Items(0).Text.Split(",")(1))
            lc_rbl_lista.Items(1).Text = web.f_str_textoDesdeArchivoRecurso(lc_rbl_lista.Items(1).Text.Split(",")(0), lc_rbl_lista.Items(1).Text.Split(",")(1))
        End If
        lc_rbl_lista = Nothing

        bus_tipoCampo.s_enlazar()



    End Sub



#End Region

    ''' <summary>
    ''' carga del formulario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Page_Load runs before the click handler, so the parameter is restored from the popup
        ' object first, and the handler's split of a_str_parametro then has a mode to read.
        If Page.IsPostBack Then
            If a_str_parametro = "" Then
                s_establecerParametro(a_obj_pop.a_str_parametro)
            End If
        End If
    End Sub

    ''' <summary>
    ''' guardar el formulario
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub s_guardar()
        Dim lc_obj_campoReporte As capadatos.samm_datos.rep_campoReporte
        lbl_mensaje.Text = ""
        lc_obj_campoReporte = Nothing

        ' An id of 0 means a new record, so the user-only constructor is used. Otherwise the
        ' existing record is loaded by id before its fields are overwritten.
        If a_int_idRegistro = 0 Then
            lc_obj_campoReporte = New capadatos.samm_datos.rep_campoReporte(web.f_int_usuarioActual)
        Else
            lc_obj_campoReporte = New capadatos.samm_datos.rep_campoReporte(a_int_idRegistro, web.f_int_usuarioActual)
        End If

        With lc_obj_campoReporte
            .a_bol_esParametro = IIf(rbl_esParamtero.SelectedValue = 1, True, False)
            .a_bol_esSerie = IIf(rbl_esSerie.SelectedValue = 1, True, False)
            .a_str_valorDefecto = txt_parametro.Text
            .a_str_tabla = txt_tabla.Text
            .a_int_id_tipoCampoReporte = bus_tipoCampo.ValorSeleccionado
            .a_str_campoReporte = txt_campoReporte.Text
            ' The report id comes from the third field of the popup's parameter string, so "n|0|5"
            ' links the new field to report 5.
            .a_int_id_reporte = a_obj_pop.a_str_parametro.Split("|")(2)
            .a_str_campoReporte_codigo = txt_carpoReporteCodigo.Text
            ' Both calls return message text, where an empty result means success, and that text
            ' is shown in lbl_mensaje and checked below.
            If a_int_idRegistro = 0 Then
                lbl_mensaje.Text = .f_strInsertar(web.f_str_licencia(True), web.f_str_empresaActual, Nothing)
            Else
                lbl_mensaje.Text = .f_strActualizar(Nothing)
            End If
        End With
        lc_obj_campoReporte = Nothing
        If lbl_mensaje.Text = "" Then
            ' Raised only when no message came back, so on failure the popup stays open with the
            ' message shown.
            MyBase.OnAceptar(Me.Page, New Web.UI.WebControls.CommandEventArgs("campoReporte", "aceptarConfirmar"))
        End If
    End Sub
    ''' <summary>
    '''  eliminar el formulario
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub s_eliminar()
        Dim lc_obj_campoReporte As capadatos.samm_datos.rep_campoReporte
        lbl_mensaje.Text = ""
        lc_obj_campoReporte = New capadatos.samm_datos.rep_campoReporte(a_int_idRegistro, web.f_int_usuarioActual)
        With lc_obj_campoReporte
            ' Removal marks the record inactive and saves it through f_strActivar instead of
            ' deleting it.
            .a_bol_active = False
            lbl_mensaje.Text = .f_strActivar(Nothing)
        End With
        lc_obj_campoReporte = Nothing
        If lbl_mensaje.Text = "" Then
            ' The command argument eliminar lets the host tell a removal apart from the
            ' aceptarConfirmar raised after a save.
            MyBase.OnAceptar(Me, New Web.UI.WebControls.CommandEventArgs("campoReporte", "eliminar"))
        End If
    End Sub


    ''' <summary>
    ''' click del boton guardar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub bti_guardar_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles bti_guardar.Click
        ' Uses the same mode test as s_establecerParametro, so the button saves in the edit layout
        ' and confirms removal in the delete layout.
        If a_str_parametro.Split("|")(0) = "n" Then
            s_guardar()
        Else
            s_eliminar()
        End If
    End Sub


End Class
