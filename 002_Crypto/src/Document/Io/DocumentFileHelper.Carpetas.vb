' Builds target file paths, clears or recreates folders, reads file and folder listings, creates
' missing folders along a path, and finds the program's own folder. Failures go to
' Crypto.Mdl_General.Fcn_Mensajes, and a messageMode flag picks the wording. GetFileInfoOrReport
' and GetDirectoryFiles also set the shared HasError flag, so callers can tell a failed query
' apart from a missing or empty result. ComposeFilePath and GetProgramPath both finish by
' replacing the text from StringLookup.GetString(15616) with a backslash.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports StringResources

Namespace Document.Io
Partial Module DocumentFileHelper

    '================================================================================================
    'CARPETAS DE DIRECTORIO
    Public Function ComposeFilePath(sourcePath As Object, targetPath As Object, Optional oldText As String = "", Optional newText As String = "", Optional suffix As String = "") As String
        ' Appends the segment that GetPathSegment takes from sourcePath (with arguments 2 and 0)
        ' to targetPath, then applies the optional replacement and suffix. Example: targetPath
        ' "D:\out" and segment "a.txt" give "D:\out\a.txt", and oldText ".txt" with newText ".bak"
        ' turns that into "D:\out\a.bak". targetPath must not be empty, because its last character
        ' is read.
        Dim fileName As String
        'obtiene path
        fileName = GetPathSegment(sourcePath, 2, 0)

        'prepara la ruta
        If targetPath.Substring(targetPath.Length - 1, 1) = "\" Then
        Else
            ' Adds a separator only when one is missing, so the segment is never glued to the last
            ' targetPath name.
            targetPath = targetPath & "\"
        End If
        targetPath = targetPath & fileName

        ' The replacement runs on the whole joined path, so oldText also matches inside the folder
        ' names of targetPath.
        If Len(oldText) > 0 Then
            If newText Is Nothing Then
                ' A Nothing replacement drops every occurrence of oldText instead of substituting it.
                targetPath = targetPath.Replace(oldText, "")
            Else
                'si es nombre simplifica el nombre
                targetPath = targetPath.Replace(oldText, newText)
            End If
        End If

        If suffix IsNot Nothing Then
            targetPath = targetPath & suffix
        End If

        ' This step runs last, so it also covers any text that newText or suffix added.
        targetPath = targetPath.Replace(StringLookup.GetString(15616), "\")
        Return targetPath
    End Function


    '================================================================================================
    'ARCHIVOS
    Public Function DeleteMatchingFiles(folder As Object, mode As Integer, Optional pattern As String = "") As Boolean
        ' Mode 1 deletes the folder with its contents and then recreates it empty. Mode 2 only
        ' deletes it. Mode 3 keeps the folders and permanently deletes each matching file in the
        ' tree. A missing folder returns False, and any other mode does nothing and returns True.
        Dim result As Boolean
        Dim attempt As Integer
        Dim filePath As String

        If Directory.Exists(folder) Then
        Else
            result = False
            GoTo salir
        End If

        If mode = 1 Or mode = 2 Then
            'borra arhivos
            My.Computer.FileSystem.DeleteDirectory(folder, FileIO.DeleteDirectoryOption.DeleteAllContents)

            If mode = 1 Then
                'prepara para limpiar 
                attempt = 0
                ' Creation is retried until Directory.Exists confirms the folder. After ten tries,
                ' the next pass returns False.
                Do
                    attempt = attempt + 1
                    If attempt > 10 Then
                        result = False
                        GoTo salir
                    End If
                    Directory.CreateDirectory(folder)
                Loop While Not Directory.Exists(folder)
            End If
        End If

        If mode = 3 Then
            'borrar hasta el ultimo archivo en contenido de los subdirectorios
            If pattern = "" Then
                ' An empty pattern becomes "*.*", so every file in the tree is deleted.
                pattern = "*.*"
            End If
            For Each filePath In My.Computer.FileSystem.GetFiles(folder, FileIO.SearchOption.SearchAllSubDirectories, pattern)
                ' DeletePermanently skips the recycle bin, and OnlyErrorDialogs shows the system
                ' dialog only when a deletion fails.
                My.Computer.FileSystem.DeleteFile(filePath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next
        End If
        result = True

salir:
        Return result
    End Function

    Public Function GetFileInfoOrReport(messageMode As Integer, filePath As Object) As FileInfo
        ' Returns Nothing in two cases. A missing file leaves HasError False and shows a message
        ' only for messageMode 0 or 1. A query failure sets HasError True. Callers must read
        ' HasError to tell these two cases apart.
        Dim result As FileInfo
        Dim info As FileInfo

        If My.Computer.FileSystem.FileExists(filePath) Then
            HasError = False

            'optiene informacion del archivo
            Try

                info = My.Computer.FileSystem.GetFileInfo(filePath)
            Catch ex As Exception
                Dim message As String
                message = "No tiene permiso para consultar el archivo:  " & filePath
                'mensaje de atencion
                If messageMode = 1 Then
                    message = "ERROR al consultar el archivo: " & vbCrLf & vbCrLf & filePath
                End If

                ' The wording depends on messageMode. info stays Nothing, so Nothing is returned with
                ' HasError True.
                Crypto.Mdl_General.Fcn_Mensajes(message, message & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, Crypto.TipoMsg.Err, Nothing, Nothing, Nothing)
                HasError = True

            End Try

            result = info
        Else
            If messageMode = 0 Then
                Crypto.Mdl_General.Fcn_Mensajes(StringLookup.GetString(16794) & filePath, "", 0, Nothing, Nothing, Nothing)
            End If
            If messageMode = 1 Then
                Crypto.Mdl_General.Fcn_Mensajes(StringLookup.GetString(16842) & filePath, "", 0, Nothing, Nothing, Nothing)
            End If
            HasError = False
            result = Nothing

        End If

        Return result
    End Function

    Public Function GetDirectoryFiles(messageMode As Integer, folderPath As Object, pattern As Object) As FileInfo()
        ' HasError is cleared before the query, so a failure from an earlier call does not carry
        ' over. On failure, files stays Nothing and is returned with HasError True.
        Dim files As FileInfo()
        Dim folder As DirectoryInfo

        ' The DirectoryInfo is built outside the Try, so an exception from its constructor reaches
        ' the caller without setting HasError.
        folder = New DirectoryInfo(folderPath)
        'obtiene archivos del directoirio
        files = Nothing
        HasError = False

        Try
            'verifica si el contenido si o no (switch)
            If pattern.Length > 0 Then
                'obtiene lista de archives posterior al indicador
                files = folder.GetFiles(pattern)
            Else

                files = folder.GetFiles
            End If

        Catch ex As Exception
            Dim message As String
            message = "Error al consultar los archivos del directorio: " & vbCrLf & vbCrLf & folderPath

            If messageMode = 1 Then
                message = "ERROR al consultar las carpetas del directorio: " & vbCrLf & vbCrLf & folderPath
            End If

            ' A failure whose message contains this invalid-syntax text is only flagged through
            ' HasError and is not shown. Both sides are upper-cased, so letter case does not
            ' matter.
            If InStr(UCase(ex.Message), UCase("El nombre de archivo, el nombre del directorio o la sintaxis de la etiqueta del volumen son incorrectos"), CompareMethod.Binary) < 1 Then
                Crypto.Mdl_General.Fcn_Mensajes(message, message & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, Crypto.TipoMsg.Err, Nothing, Nothing, Nothing)
            End If

            HasError = True
        End Try

        Return files
    End Function
    Public Function ExtractValue(value As Object) As String
        ' Removes every "C:\", cuts the text at lookup markers and at the first "0", and decodes
        ' what is left with Cls_Codificacion.Fcn_Decodifica. Any exception, including one raised
        ' while decoding, gives "".
        Dim result As String
        Dim position As Integer
        Dim otherPosition As Integer

        Try
            'verifica si tiene la letra inicial de carpeta
            If InStr(value, "C:\") Then

                'remueve la letra de directorio
                value = value.Replace("C:\", "")
            End If

            If value.Contains(StringLookup.GetString(3628)) Then
                position = value.IndexOf(StringLookup.GetString(3628))
                otherPosition = value.IndexOf(StringLookup.GetString(0))
                ' The cut applies only when marker 3628 comes after the first GetString(0). If
                ' GetString(0) is absent, IndexOf returns -1 and the cut always applies.
                If position > otherPosition Then
                    value = value.Substring(0, position - 1)
                End If
            End If

            If value.Contains(StringLookup.GetString(1954)) Then
                position = value.IndexOf(StringLookup.GetString(1954))
                ' The length is position - 1, so a marker at index 5 keeps indices 0 to 3 and
                ' drops the character just before it as well. A marker at index 0 gives length -1,
                ' which throws and yields "".
                value = value.Substring(0, position - 1)
            End If

            'recorta la cadena a partir del primer cero
            If value.Contains("0") Then
                ' For example, "AB0C" becomes "AB". A leading "0" leaves "", and decoding is
                ' skipped.
                position = value.IndexOf("0")
                value = value.Substring(0, position)
            End If

            'obtener el area
            If value = "" Then
                result = ""
            Else
                ' obtener codigo asignado para el directorio
                result = Codificacion.Cls_Codificacion.Fcn_Decodifica(value)
            End If

        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function
    Public Function EnsureFolder(messageMode As Integer, createMode As Integer, showMessages As Integer, ByRef errorMessage As String, folder As Object, Optional statusLabel As Label = Nothing, Optional firstBox As RichTextBox = Nothing, Optional secondBox As RichTextBox = Nothing) As Boolean
        ' Returns True if the folder exists or was just created with createMode 1. A blank folder
        ' also returns True, since there is nothing to check. If creation fails, the result is
        ' False and errorMessage holds text chosen by messageMode. That text is shown only when
        ' showMessages is 1.
        Dim result As Boolean
        Dim exists As Boolean
        Dim folderPath As String
        exists = False
        errorMessage = ""

        folder = Trim(folder)
        If folder Is Nothing Then
            result = True
            GoTo salir
        End If

        If folder = "" Then
            result = True
            GoTo salir
        Else
            folderPath = CStr(folder)
        End If

        'revisa si existe
        If Directory.Exists(folderPath) Then
            exists = True
        ElseIf createMode = 1 Then
            'comprueba permisos
            Try
                Directory.CreateDirectory(folderPath)
                exists = True
            Catch ex As Exception
                errorMessage = ""
                errorMessage = "No tiene permiso para borrar el archivo: " & folderPath
                If messageMode = 1 Then
                    errorMessage = "ERROR al borrar el archivo: " & vbCrLf & vbCrLf & folderPath
                End If
                'mensaje de error
                If showMessages = 1 Then
                    Crypto.Mdl_General.Fcn_Mensajes(errorMessage, errorMessage & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, Crypto.TipoMsg.Err, statusLabel, firstBox, secondBox)
                End If

            End Try
        End If

        result = exists
salir:
        Return result
    End Function

    '================================================================================================
    Public Function CreatePathFolders(filePath As Object) As Boolean
        ' Creates each folder of filePath from the root down and treats the last segment as a file
        ' name. Example: "D:\a\b\f.txt" splits into four parts and lastIndex is 2, so D:\a and
        ' D:\a\b are checked and created if missing. The loop stops at the first failure and
        ' returns False, and folders already made stay in place.
        Dim result As Boolean
        Dim parts As String()
        Dim folderPath As String
        Dim index As Integer
        Dim lastIndex As Integer
        'recupera la ruta
        folderPath = ""
        result = True

        parts = Split(filePath, "\")
        ' parts(0) is the root, such as a drive. It is only a prefix and is never created.
        folderPath = parts(0)
        lastIndex = parts.Length - 2

        'agrega las carpetas
        index = 1

        While (index <= lastIndex)
            folderPath = folderPath & "\" & parts(index)
            Try
                If Not Directory.Exists(folderPath) Then
                    Directory.CreateDirectory(folderPath)
                End If
            Catch ex As Exception
                result = False
                GoTo salir
            End Try
            index = index + 1
        End While

salir:
        Return result
    End Function
    '================================================================================================
    Public Function GetProgramPath(messageMode As Integer, pathKind As Integer, Optional statusLabel As Label = Nothing, Optional firstBox As RichTextBox = Nothing, Optional secondBox As RichTextBox = Nothing) As String
        ' pathKind 1 gives Application.StartupPath. pathKind 2 derives the folder from the
        ' executing assembly's location. On an error, the message wording follows messageMode, and
        ' the path built so far is still processed.
        Dim programPath As String
        programPath = ""
        Try

            ' Any other pathKind returns "".
            If pathKind = 1 Then
                programPath = Application.StartupPath
            End If

            If pathKind = 2 Then
                'obtiene el programPath 
                programPath = CStr(Reflection.Assembly.GetExecutingAssembly().CodeBase)
                ' LocalPath turns the file URI into a plain programPath.
                programPath = New Uri(programPath).LocalPath & "\"

                ' Without this cut, the result is the assembly file's own path followed by a
                ' backslash. The cut happens only when the marker sits after index 0. The text
                ' before the marker is kept and a backslash is appended.
                If programPath.IndexOf(StringLookup.GetString(17462)) > 0 Then
                    programPath = programPath.Substring(0, programPath.IndexOf(StringLookup.GetString(17462))) & "\"
                End If
            End If

        Catch ex As Exception
            Dim message As String
            message = ""
            message = "Error al obtener los archivos externos: " & vbCrLf & vbCrLf
            If messageMode = 1 Then
                message = StringLookup.GetString(17566)
            End If
            Crypto.Mdl_General.Fcn_Mensajes(message, message & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, Crypto.TipoMsg.Err, statusLabel, firstBox, secondBox)
        End Try

        ' Runs even after an error, on whatever programPath holds.
        programPath = programPath.Replace(StringLookup.GetString(15616), "\")
        ' Trim removes any surrounding spaces that remain after the replacement.
        programPath = Trim(programPath)

        Return programPath
    End Function


End Module

End Namespace
