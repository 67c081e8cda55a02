Imports System.Web.UI.WebControls

Namespace Global.samm_controles
    ''' <summary>
    ''' Lista para escoger un registro de la tabla a_str_tabla; DataValueField es su id y
    ''' DataTextField el texto que se muestra
    ''' </summary>
    Public Class controles_busquedaAvanzada
        Inherits DropDownList

        Private a_str_valor As String

        Public Property a_str_tabla() As String

        Public Property ValorSeleccionado() As Integer
            Get
                Return Val(SelectedValue)
            End Get
            Set(ByVal value As Integer)
                a_str_valor = value
            End Set
        End Property

        ''' <summary>
        ''' carga los registros y selecciona ValorSeleccionado
        ''' </summary>
        Public Sub s_enlazar()
            Dim lc_obj_tabla As New DataTable
            Using lc_obj_conexion As New OdbcConnection(ConfigurationManager.ConnectionStrings("samm").ConnectionString)
                Dim lc_obj_adaptador As New OdbcDataAdapter("SELECT * FROM " & a_str_tabla & " ORDER BY 1", lc_obj_conexion)
                lc_obj_adaptador.Fill(lc_obj_tabla)
            End Using
            DataSource = lc_obj_tabla
            DataBind()
            If Items.FindByValue(a_str_valor) IsNot Nothing Then
                SelectedValue = a_str_valor
            End If
        End Sub
    End Class
End Namespace
