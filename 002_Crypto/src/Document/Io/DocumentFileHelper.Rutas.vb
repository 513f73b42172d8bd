Namespace Document.Io
Partial Module DocumentFileHelper

    '================================================================================================
    'PARTES DE UNA RUTA
    ' Parte = 1 carpeta (con su separador final), 2 nombre del archivo con su extensión: juntos dan
    ' la ruta. Acepta \ y / como separador. Opcion no se usa.
    Public Function GetPathSegment(Ruta As Object, Parte As Integer, Opcion As Integer) As String
        Dim Texto As String = CStr(Ruta)
        Dim Separador As Integer = Math.Max(Texto.LastIndexOf("\"c), Texto.LastIndexOf("/"c))

        If Parte = 1 Then Return Texto.Substring(0, Separador + 1)
        Return Texto.Substring(Separador + 1)
    End Function

End Module
End Namespace
