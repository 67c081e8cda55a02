Imports System.Data.Odbc
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' Los trabajos del componente, por HTTP contra la pagina de ejemplo que sirve scripts/start.sh,
''' como lo hace un navegador; la base de datos se lee con la conexion de src/web.config
''' </summary>
Public Class PruebasCampoReporte
    ''' <summary>
    ''' Each test appends the component parameter, e.g. n|0|7, to this address for both the GET and
    ''' the POST.
    ''' </summary>
    Private Const c_str_pagina As String = "http://127.0.0.1:8080/ejemplo.aspx?p="
    ''' <summary>
    ''' The cookie container keeps the ASP.NET session cookie, so the GET and the later POST share
    ''' one session.
    ''' </summary>
    Private ReadOnly a_obj_cliente As New HttpClient(New HttpClientHandler With {.CookieContainer = New Net.CookieContainer})
    ''' <summary>
    ''' A fresh name per test-class instance lets each test find its own rows by campoReporte
    ''' without clashing with other rows.
    ''' </summary>
    Private ReadOnly a_str_nombre As String = "campo" & Guid.NewGuid().ToString("N").Substring(0, 8)

    Public Sub New()
        ' ASP.NET chooses its client script and validator rendering from the browser it detects;
        ' the desktop user agent keeps that output the same as a browser gets.
        a_obj_cliente.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0 (X11; Linux x86_64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/120.0 Safari/537.36")
    End Sub

    Private Function f_str_abrir(ByVal p_str As String) As String
        ' Blocks on the async call so the tests stay synchronous.
        Return a_obj_cliente.GetStringAsync(c_str_pagina & p_str).Result
    End Function

    ''' <summary>
    ''' envia la pagina abierta con sus campos ocultos, los campos dados (nombre, valor, ...) y el
    ''' clic del boton
    ''' </summary>
    Private Function f_str_guardar(ByVal p_str As String, ByVal p_str_html As String, ByVal ParamArray p_arr_campos() As String) As String
        ' An image button's click is posted as name.x and name.y; ASP.NET raises the click from
        ' these keys, and the coordinates themselves are arbitrary.
        Dim lc_dic_formulario As New Dictionary(Of String, String) From {{"com_campoReporte$bti_guardar.x", "4"}, {"com_campoReporte$bti_guardar.y", "4"}}
        ' Copies view state, event validation and other hidden inputs so the postback is accepted;
        ' the pattern expects the attributes in type, name, id, value order.
        For Each lc_obj_campo As Match In Regex.Matches(p_str_html, "type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            lc_dic_formulario(lc_obj_campo.Groups(1).Value) = lc_obj_campo.Groups(2).Value
        Next
        ' Arguments come in name, value pairs, prefixed with the control's naming container; an
        ' odd count would index past the end.
        For lc_int_i As Integer = 0 To p_arr_campos.Length - 1 Step 2
            lc_dic_formulario("com_campoReporte$" & p_arr_campos(lc_int_i)) = p_arr_campos(lc_int_i + 1)
        Next
        Return a_obj_cliente.PostAsync(c_str_pagina & p_str, New FormUrlEncodedContent(lc_dic_formulario)).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Function f_obj_consultar(ByVal p_str_sql As String, ByVal ParamArray p_arr_valores() As Object) As Object
        ' The connection string is the connectionString attribute of the first add element found
        ' in the web.config copied beside the test binaries.
        Using lc_obj_conexion As New OdbcConnection(XDocument.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "web.config"))...<add>.@connectionString)
            lc_obj_conexion.Open()
            Dim lc_obj_comando As New OdbcCommand(p_str_sql, lc_obj_conexion)
            For Each lc_obj_valor As Object In p_arr_valores
                lc_obj_comando.Parameters.AddWithValue("", lc_obj_valor)
            Next
            ' Returns the first column of the first row, or Nothing when no row comes back.
            Return lc_obj_comando.ExecuteScalar()
        End Using
    End Function

    Private Function f_str_campo(ByVal p_str_donde As String, ByVal p_obj_valor As Object) As String
        ' concat_ws joins the stored columns with | and booleans print as t or f; callers pass
        ' only constant column names as p_str_donde.
        Return f_obj_consultar("SELECT concat_ws('|', id_reporte, campoReporte, campoReporte_codigo, tabla, valorDefecto, esParametro, esSerie, id_tipoCampoReporte, active, licencia, empresa, usuario) FROM rep_campoReporte WHERE " & p_str_donde & " = ?", p_obj_valor)
    End Function

    Private Function f_int_campoGuardado() As Integer
        ' Seeds a row directly and returns its generated id; id_reporte 7 matches the |7 of the
        ' parameter, while lic, emp and user 2 differ from the session values so the edit test can
        ' see they are left untouched.
        Return f_obj_consultar("INSERT INTO rep_campoReporte (id_reporte, campoReporte, campoReporte_codigo, tabla, valorDefecto, esParametro, esSerie, id_tipoCampoReporte, active, licencia, empresa, usuario) VALUES (7, ?, 'cod', 'tab', 'def', true, false, 3, true, 'lic', 'emp', 2) RETURNING id_campoReporte", a_str_nombre)
    End Function

    <Fact>
    Public Sub Agregar_guarda_el_campo_del_reporte_con_la_sesion_y_cierra_el_popup()
        Dim lc_str_html As String = f_str_guardar("n|0|7", f_str_abrir("n|0|7"), "txt_campoReporte", a_str_nombre, "bus_tipoCampo", "2", "txt_tabla", "clientes",
            "txt_carpoReporteCodigo", "cli_nombre", "rbl_esParamtero", "1", "rbl_esSerie", "0", "txt_parametro", "x")
        Assert.DoesNotContain("id=""pop_campoReporte""", lc_str_html)
        ' Trace: 7 from the parameter, the name, code cli_nombre, table clientes, default x from
        ' txt_parametro, rbl_esParamtero 1 gives t, esSerie 0 gives f, type 2, active t, then
        ' licencia1, empresa1 and user 1 from the session.
        Assert.Equal("7|" & a_str_nombre & "|cli_nombre|clientes|x|t|f|2|t|licencia1|empresa1|1", f_str_campo("campoReporte", a_str_nombre))
    End Sub

    <Fact>
    Public Sub Editar_muestra_lo_guardado_y_actualiza_sin_agregar()
        Dim lc_int_id As Integer = f_int_campoGuardado()
        Dim lc_str_html As String = f_str_abrir("n|" & lc_int_id & "|7")
        Assert.Contains("value=""" & a_str_nombre & """", lc_str_html)
        ' The order of the selected and value attributes can vary, so either order is accepted.
        Assert.Matches("selected=""selected"" value=""3""|value=""3"" selected=""selected""", lc_str_html)
        Assert.Matches("rbl_esParamtero_0"" type=""radio"" name=""[^""]+"" value=""1"" checked", lc_str_html)
        lc_str_html = f_str_guardar("n|" & lc_int_id & "|7", lc_str_html, "txt_campoReporte", a_str_nombre & "b", "bus_tipoCampo", "1", "txt_tabla", "tab2",
            "txt_carpoReporteCodigo", "cod2", "rbl_esParamtero", "0", "rbl_esSerie", "1", "txt_parametro", "def2")
        Assert.DoesNotContain("id=""pop_campoReporte""", lc_str_html)
        ' lic, emp and 2 surviving shows the update kept licence, company and user, and active
        ' stays t.
        Assert.Equal("7|" & a_str_nombre & "b|cod2|tab2|def2|f|t|1|t|lic|emp|2", f_str_campo("id_campoReporte", lc_int_id))
        ' The LIKE prefix also matches the renamed "b" value, so a count of 1 means the edit
        ' inserted no second row.
        Assert.Equal(1L, f_obj_consultar("SELECT count(*) FROM rep_campoReporte WHERE campoReporte LIKE ?", a_str_nombre & "%"))
    End Sub

    <Fact>
    Public Sub Eliminar_confirma_sin_campos_y_desactiva()
        Dim lc_int_id As Integer = f_int_campoGuardado()
        Dim lc_str_html As String = f_str_abrir("e|" & lc_int_id & "|7")
        ' Delete mode shows a confirmation message and renders no input fields.
        Assert.Matches("lbl_mensaje"">[^<]+</span>", lc_str_html)
        Assert.DoesNotContain("$txt_campoReporte", lc_str_html)
        lc_str_html = f_str_guardar("e|" & lc_int_id & "|7", lc_str_html)
        Assert.DoesNotContain("id=""pop_campoReporte""", lc_str_html)
        ' The field is deactivated, not deleted.
        Assert.Equal(False, f_obj_consultar("SELECT active FROM rep_campoReporte WHERE id_campoReporte = ?", lc_int_id))
    End Sub

    <Fact>
    Public Sub Un_valor_que_la_base_rechaza_muestra_su_mensaje_y_deja_el_popup_abierto()
        ' A 51-character table name is longer than the column allows, so the database rejects the
        ' insert.
        Dim lc_str_html As String = f_str_guardar("n|0|7", f_str_abrir("n|0|7"), "txt_campoReporte", a_str_nombre, "bus_tipoCampo", "1", "txt_tabla", New String("t"c, 51),
            "txt_carpoReporteCodigo", "c", "rbl_esParamtero", "0", "rbl_esSerie", "0", "txt_parametro", "")
        Assert.Contains("value too long", lc_str_html)
        Assert.Contains("id=""pop_campoReporte""", lc_str_html)
        Assert.Equal(0L, f_obj_consultar("SELECT count(*) FROM rep_campoReporte WHERE campoReporte = ?", a_str_nombre))
    End Sub

    <Fact>
    Public Sub Cada_campo_requerido_tiene_su_validador()
        Dim lc_str_html As String = f_str_abrir("n|0|7")
        For Each lc_str_campo As String In {"txt_campoReporte", "txt_tabla", "txt_carpoReporteCodigo", "rbl_esParamtero", "rbl_esSerie"}
            ' Validators are rendered as script lines naming the control's client id, which joins
            ' the container and the field with an underscore.
            Assert.Contains("controltovalidate = ""com_campoReporte_" & lc_str_campo & """", lc_str_html)
        Next
        ' el script del boton valida (true) y deja el envio al navegador (false): un validador que falla lo detiene
        Assert.Contains("bti_guardar&quot;,&quot;&quot;,null,false,true,false,false,", lc_str_html)
    End Sub
End Class
