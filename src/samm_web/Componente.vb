Imports System.Web.UI.WebControls

Namespace Global.samm_web
    ''' <summary>
    ''' Base de los componentes que se muestran dentro de un popup
    ''' </summary>
    Public Class Componente
        Inherits UserControl

        ''' <summary>
        ''' Se lanza cuando el componente termina su trabajo; la pagina cierra el popup
        ''' </summary>
        Public Event Aceptar As CommandEventHandler

        Public Property a_int_idRegistro() As Integer
            Get
                Return ViewState("a_int_idRegistro")
            End Get
            Set(ByVal value As Integer)
                ViewState("a_int_idRegistro") = value
            End Set
        End Property

        ''' <summary>
        ''' Popup que contiene al componente
        ''' </summary>
        Public ReadOnly Property a_obj_pop() As Popup
            Get
                Dim lc_obj_control As Control = Parent
                Do Until TypeOf lc_obj_control Is Popup
                    lc_obj_control = lc_obj_control.Parent
                Loop
                Return lc_obj_control
            End Get
        End Property

        Public ReadOnly Property web() As Aplicacion
            Get
                Return New Aplicacion(Context)
            End Get
        End Property

        Public Overridable Sub s_establecerParametro(ByVal p_str As String)
        End Sub

        Protected Sub OnAceptar(ByVal sender As Object, ByVal e As CommandEventArgs)
            RaiseEvent Aceptar(sender, e)
        End Sub
    End Class

    ''' <summary>
    ''' Ventana emergente que contiene un componente y guarda su parametro
    ''' </summary>
    Public Class Popup
        Inherits Panel

        Public Property a_str_parametro() As String
            Get
                Return ViewState("a_str_parametro")
            End Get
            Set(ByVal value As String)
                ViewState("a_str_parametro") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Textos de recursos y datos de la sesion que guarda el ingreso del programa
    ''' </summary>
    Public Class Aplicacion
        Private a_obj_contexto As HttpContext

        Public Sub New(ByVal p_obj_contexto As HttpContext)
            a_obj_contexto = p_obj_contexto
        End Sub

        Public Function f_str_textoDesdeArchivoRecurso(ByVal p_str_archivo As String, ByVal p_str_clave As String) As String
            Return HttpContext.GetGlobalResourceObject(p_str_archivo, p_str_clave)
        End Function

        Public Function f_int_usuarioActual() As Integer
            Return a_obj_contexto.Session("usuario")
        End Function

        Public Function f_str_empresaActual() As String
            Return a_obj_contexto.Session("empresa")
        End Function

        Public Function f_str_licencia(ByVal p_bol As Boolean) As String
            Return a_obj_contexto.Session("licencia")
        End Function
    End Class
End Namespace
