Namespace Codificacion
Public Class Cls_Codificacion

    'Decodifica un texto en Base64 (UTF-8); "" si no lo es
    Public Shared Function Fcn_Decodifica(ByVal Texto As String) As String
        Return Crypto.Mdl_Cadenas.Fcn_StringToBase64String(2, Texto)
    End Function

End Class
End Namespace
