Namespace Cls_Codificacion.Config
Public Module AdminSettings
    ' Tecla que muestra el cuadro del ADMIN
    Public AdminKey As Keys = Keys.Return
    ' No se entrega contraseña de ADMIN: el marcador nunca coincide con lo que se teclea
    Public AdminPassword As String = "<ADMIN_PASSWORD>"
End Module
End Namespace
