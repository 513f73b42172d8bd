Namespace Cls_Codificacion
Public Module FileHelper
    ''' <Resumen>
    ''' Prepara la carpeta del archivo destino antes de crearlo (Modo = 1 crea la que falta)
    ''' </Resumen>
    Public Function Fcn_DatFileIni(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal Ruta As String, Optional ByVal StatusLabel As Label = Nothing, Optional ByVal RichTextBox As RichTextBox = Nothing, Optional ByVal RichTextBoxEx As RichTextBox = Nothing) As Boolean
        ' An empty or blank Ruta has no folder to prepare and counts as success.
        ErrorMens = ""
        If Ruta Is Nothing OrElse Trim(Ruta) = "" Then Return True
        ' A relative path is resolved against the current directory before its folder is taken.
        Dim Carpeta As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(Trim(Ruta)))
        If IO.Directory.Exists(Carpeta) Then Return True
        ' With any Modo other than 1 the function only checks. It returns False when the folder is
        ' missing, leaving ErrorMens empty.
        If Modo <> 1 Then Return False
        Try
            IO.Directory.CreateDirectory(Carpeta)
        Catch ex As Exception
            ErrorMens = "No se pudo crear la carpeta: " & Carpeta
            If Idioma = 1 Then ErrorMens = "Could not create the folder: " & Carpeta
            ' ModoVis 1 also shows the message; otherwise the caller only gets it through
            ' ErrorMens.
            If ModoVis = 1 Then
                Call Fcn_Mensajes(ErrorMens, ErrorMens & " HResult: " & CStr(ex.HResult) & " >> " & ex.Message, 6, StatusLabel, RichTextBox, RichTextBoxEx)
            End If
            Return False
        End Try
        Return True
    End Function
End Module
End Namespace
