Namespace Global.controles
    ''' <summary>
    ''' Boton de imagen de los formularios
    ''' </summary>
    Public Class BotonImagen
        Inherits System.Web.UI.WebControls.ImageButton
    End Class
End Namespace
