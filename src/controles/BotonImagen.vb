Namespace Global.controles
    ''' <summary>
    ''' Boton de imagen de los formularios
    ''' </summary>
    Public Class BotonImagen
        Inherits System.Web.UI.WebControls.ImageButton

        ''' <summary>
        ''' El script del boton solo valida; el navegador envia el clic con sus coordenadas, asi
        ''' un validador que falla detiene el envio
        ''' </summary>
        Protected Overrides Function GetPostBackOptions() As PostBackOptions
            GetPostBackOptions = MyBase.GetPostBackOptions()
            GetPostBackOptions.ClientSubmit = False
        End Function
    End Class
End Namespace
