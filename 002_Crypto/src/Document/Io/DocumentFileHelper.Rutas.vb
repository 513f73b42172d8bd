Imports System.IO

Namespace Document.Io
Partial Module DocumentFileHelper

    '================================================================================================
    'ESCRITURA Y LECTURA DE ARCHIVOS

    'Escribe el texto en el archivo (lo crea o lo reemplaza)
    Public Sub t85Tl7615scgIXrRn6Q(e As Object, o As Object)
        File.WriteAllText(CStr(e), CStr(o))
    End Sub

    'Escribe los bytes en el archivo (lo crea o lo reemplaza)
    Public Sub kIUx7q6HO0T2VSatmiy(e As Object, o As Object)
        File.WriteAllBytes(CStr(e), DirectCast(o, Byte()))
    End Sub

    'Texto del cuadro de texto enriquecido
    Public Function hVOAEC68p5tKKYP6yHT(e As Object) As String
        Return DirectCast(e, RichTextBox).Text
    End Function

    'Guarda el cuadro de texto enriquecido en el archivo con el formato dado
    Public Sub diRpG46nRgnp3qSdm57(e As Object, o As Object, aj As RichTextBoxStreamType)
        DirectCast(e, RichTextBox).SaveFile(CStr(o), aj)
    End Sub

    'Carga el archivo en el cuadro de texto enriquecido con el formato dado
    Public Sub iu4G6X6ak5Aar9I7B5b(e As Object, o As Object, aj As RichTextBoxStreamType)
        DirectCast(e, RichTextBox).LoadFile(CStr(o), aj)
    End Sub

    'Extensión del archivo (con su punto)
    Public Function hW0KLX62vUBk7fAeFBq(e As Object) As String
        Return Path.GetExtension(GetPathSegment(e, 2, 0))
    End Function

    'Patrón de búsqueda: prefijo, nombre y sufijo
    Public Function QiPJIn6jYEGyEbgk7H8(e As Object, o As Object, aj As Object) As String
        Return CStr(e) & CStr(o) & CStr(aj)
    End Function

    'Archivos de la carpeta que cumplen el patrón
    Public Function mbtuHW6DOBriKx11OOm(e As Object, o As Object) As String()
        Return Directory.GetFiles(CStr(e), CStr(o))
    End Function

    '================================================================================================
    'PARTES DE UNA RUTA
    ' o = 1 carpeta (con su separador final), 2 nombre del archivo con su extensión: juntos dan la
    ' ruta. Acepta \ y / como separador. aj no se usa.
    Public Function GetPathSegment(e As Object, o As Integer, aj As Integer) As String
        Dim ak As String = CStr(e)
        Dim al As Integer = Math.Max(ak.LastIndexOf("\"c), ak.LastIndexOf("/"c))

        If o = 1 Then Return ak.Substring(0, al + 1)
        Return ak.Substring(al + 1)
    End Function

End Module
End Namespace

Namespace Codificacion
Public Class Cls_Codificacion

    'Decodifica un texto en Base64 (UTF-8); "" si no lo es
    Public Shared Function Fcn_Decodifica(ByVal Texto As String) As String
        Return Crypto.Mdl_Cadenas.Fcn_StringToBase64String(2, Texto)
    End Function

End Class
End Namespace
