Namespace Global.capadatos.samm_datos
    ''' <summary>
    ''' Campo de un reporte, tabla rep_campoReporte
    ''' </summary>
    Public Class rep_campoReporte
        ''' <summary>
        ''' Holds the row's id_campoReporte; only the loading constructor sets it, so a field built
        ''' with the single-argument constructor keeps 0 and any UPDATE it runs matches a row only
        ''' if id 0 exists.
        ''' </summary>
        Private a_int_id As Integer
        ''' <summary>
        ''' The user passed to every constructor; only the INSERT writes it, into the usuario
        ''' column, and updates leave that column as it was.
        ''' </summary>
        Private a_int_usuario As Integer

        Public Property a_int_id_reporte() As Integer
        Public Property a_str_campoReporte() As String
        Public Property a_str_campoReporte_codigo() As String
        Public Property a_str_tabla() As String
        Public Property a_str_valorDefecto() As String
        Public Property a_bol_esParametro() As Boolean
        Public Property a_bol_esSerie() As Boolean
        Public Property a_int_id_tipoCampoReporte() As Integer
        ''' <summary>
        ''' A new field starts active, so f_strInsertar stores active = true unless the caller
        ''' clears it first; f_strActivar writes whatever value this holds at call time.
        ''' </summary>
        Public Property a_bol_active() As Boolean = True

        ''' <summary>
        ''' campo nuevo y activo
        ''' </summary>
        Public Sub New(ByVal p_int_usuario As Integer)
            a_int_usuario = p_int_usuario
        End Sub

        ''' <summary>
        ''' campo guardado con el id p_int_id; el id 0 no carga nada
        ''' </summary>
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_usuario As Integer)
            ' Chains to the other constructor first so the user is stored before the row is read.
            Me.New(p_int_usuario)
            a_int_id = p_int_id
            Using lc_obj_conexion As OdbcConnection = f_obj_conexion()
                Dim lc_obj_comando As New OdbcCommand("SELECT id_reporte, campoReporte, campoReporte_codigo, tabla, valorDefecto, esParametro, esSerie, id_tipoCampoReporte, active FROM rep_campoReporte WHERE id_campoReporte = ?", lc_obj_conexion)
                lc_obj_comando.Parameters.AddWithValue("id", p_int_id)
                Dim lc_obj_lector As OdbcDataReader = lc_obj_comando.ExecuteReader()
                ' When no row matches, every property keeps its default: empty strings and False,
                ' 0 and active True.
                If lc_obj_lector.Read() Then
                    ' Each column is read by position, so the order here must follow the SELECT
                    ' list; the untyped reader value is converted to each property's type on
                    ' assignment.
                    a_int_id_reporte = lc_obj_lector(0)
                    a_str_campoReporte = lc_obj_lector(1)
                    a_str_campoReporte_codigo = lc_obj_lector(2)
                    a_str_tabla = lc_obj_lector(3)
                    a_str_valorDefecto = lc_obj_lector(4)
                    a_bol_esParametro = lc_obj_lector(5)
                    a_bol_esSerie = lc_obj_lector(6)
                    a_int_id_tipoCampoReporte = lc_obj_lector(7)
                    a_bol_active = lc_obj_lector(8)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' The twelve values follow the twelve columns in order, since ODBC binds the ? markers by
        ''' position; licence and company come from the caller, the user from the constructor, and
        ''' the new id is not read back.
        ''' </summary>
        Public Function f_strInsertar(ByVal p_str_licencia As String, ByVal p_str_empresa As String, ByVal p_obj_transaccion As OdbcTransaction) As String
            Return f_strEjecutar("INSERT INTO rep_campoReporte (id_reporte, campoReporte, campoReporte_codigo, tabla, valorDefecto, esParametro, esSerie, id_tipoCampoReporte, active, licencia, empresa, usuario) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", p_obj_transaccion,
                a_int_id_reporte, a_str_campoReporte, a_str_campoReporte_codigo, a_str_tabla, a_str_valorDefecto, a_bol_esParametro, a_bol_esSerie, a_int_id_tipoCampoReporte, a_bol_active, p_str_licencia, p_str_empresa, a_int_usuario)
        End Function

        ''' <summary>
        ''' Writes every editable column except active, licencia, empresa and usuario, which keep
        ''' their stored values; a_int_id goes last to match the WHERE marker.
        ''' </summary>
        Public Function f_strActualizar(ByVal p_obj_transaccion As OdbcTransaction) As String
            Return f_strEjecutar("UPDATE rep_campoReporte SET id_reporte = ?, campoReporte = ?, campoReporte_codigo = ?, tabla = ?, valorDefecto = ?, esParametro = ?, esSerie = ?, id_tipoCampoReporte = ? WHERE id_campoReporte = ?", p_obj_transaccion,
                a_int_id_reporte, a_str_campoReporte, a_str_campoReporte_codigo, a_str_tabla, a_str_valorDefecto, a_bol_esParametro, a_bol_esSerie, a_int_id_tipoCampoReporte, a_int_id)
        End Function

        Public Function f_strActivar(ByVal p_obj_transaccion As OdbcTransaction) As String
            Return f_strEjecutar("UPDATE rep_campoReporte SET active = ? WHERE id_campoReporte = ?", p_obj_transaccion, a_bol_active, a_int_id)
        End Function

        ''' <summary>
        ''' Returns an open connection to the "samm" connection string; whoever calls it must close
        ''' it.
        ''' </summary>
        Private Shared Function f_obj_conexion() As OdbcConnection
            f_obj_conexion = New OdbcConnection(ConfigurationManager.ConnectionStrings("samm").ConnectionString)
            f_obj_conexion.Open()
        End Function

        ''' <summary>
        ''' ejecuta p_str_sql con los valores como parametros, en la transaccion o, si no hay, en una
        ''' conexion propia; devuelve "" o el mensaje de la base de datos
        ''' </summary>
        Private Function f_strEjecutar(ByVal p_str_sql As String, ByVal p_obj_transaccion As OdbcTransaction, ByVal ParamArray p_arr_valores() As Object) As String
            ' The command has no connection yet; the branch below decides whose connection it
            ' borrows.
            Dim lc_obj_comando As New OdbcCommand(p_str_sql)
            Try
                If p_obj_transaccion Is Nothing Then
                    lc_obj_comando.Connection = f_obj_conexion()
                Else
                    ' With a transaction the command must use that transaction's connection and
                    ' enlist in it, or the driver rejects the command; commit or rollback stays
                    ' with the caller.
                    lc_obj_comando.Connection = p_obj_transaccion.Connection
                    lc_obj_comando.Transaction = p_obj_transaccion
                End If
                For Each lc_obj_valor As Object In p_arr_valores
                    ' Names are ignored by ODBC, so only the order of p_arr_valores matters.
                    lc_obj_comando.Parameters.AddWithValue("", lc_obj_valor)
                Next
                lc_obj_comando.ExecuteNonQuery()
                Return ""
            Catch ex As OdbcException
                Return ex.Message
            Finally
                ' Closes the connection only when this method opened it; a transaction's
                ' connection stays open for the caller.
                If p_obj_transaccion Is Nothing AndAlso lc_obj_comando.Connection IsNot Nothing Then lc_obj_comando.Connection.Close()
            End Try
        End Function
    End Class
End Namespace
