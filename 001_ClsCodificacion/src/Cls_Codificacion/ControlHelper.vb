Imports System.IO
Namespace Cls_Codificacion
Public Module ControlHelper
    Private Delegate Function Fcn_ObtenerControlCallBack(ByVal Control As Control, ByVal Valor As Object) As Control

    ''' <Resumen>
    ''' Devuelve el control, pasando por el hilo del control cuando se llama desde otro hilo
    ''' </Resumen>
    Public Function Fcn_ObtenerControl(ByVal Control As Control, ByVal Valor As Object) As Control
        If Control IsNot Nothing AndAlso Control.InvokeRequired Then
            Return Control.Invoke(New Fcn_ObtenerControlCallBack(AddressOf Fcn_ObtenerControl), Control, Valor)
        End If
        Return Control
    End Function
End Module

Public Module StatusReporter
    ''' <Resumen>
    ''' Prepara la carpeta del archivo destino antes de crearlo (Modo = 1 crea la que falta)
    ''' </Resumen>
    Public Function Fcn_DatFileIni(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal Ruta As String, Optional ByVal StatusLabel As Label = Nothing, Optional ByVal RichTextBox As RichTextBox = Nothing, Optional ByVal RichTextBoxEx As RichTextBox = Nothing) As Boolean
        ErrorMens = ""
        If Ruta Is Nothing OrElse Trim(Ruta) = "" Then Return True
        Dim Carpeta As String = Path.GetDirectoryName(Path.GetFullPath(Trim(Ruta)))
        If Directory.Exists(Carpeta) Then Return True
        If Modo <> 1 Then Return False
        Try
            Directory.CreateDirectory(Carpeta)
        Catch ex As Exception
            ErrorMens = "No se pudo crear la carpeta: " & Carpeta
            If Idioma = 1 Then ErrorMens = "Could not create the folder: " & Carpeta
            If ModoVis = 1 Then
                Call Fcn_Mensajes(ErrorMens, ErrorMens & " HResult: " & CStr(ex.HResult) & " >> " & ex.Message, 6, StatusLabel, RichTextBox, RichTextBoxEx)
            End If
            Return False
        End Try
        Return True
    End Function
End Module
End Namespace
