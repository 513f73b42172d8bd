Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports StringResources

Namespace Document.Io
Partial Module DocumentFileHelper

    '================================================================================================
    'CARPETAS DE DIRECTORIO
    Public Function ComposeFilePath(e As Object, o As Object, Optional aj As String = "", Optional ak As String = "", Optional al As String = "") As String
        Dim am As String
        'obtiene path
        am = GetPathSegment(e, 2, 0)

        'prepara la ruta
        If o.Substring(o.Length - 1, 1) = "\" Then
        Else
            ' Adds a separator only when one is missing, so the segment is never glued to the last
            ' folder name.
            o = o & "\"
        End If
        o = o & am

        If Len(aj) > 0 Then
            If ak Is Nothing Then
                ' A Nothing replacement drops every occurrence of aj instead of substituting it.
                o = o.Replace(aj, "")
            Else
                'si es nombre simplifica el nombre
                o = o.Replace(aj, ak)
            End If
        End If

        If al IsNot Nothing Then
            o = o & al
        End If

        ' Runs after every append, so the suffix and replacement text are normalised too.
        o = o.Replace(StringLookup.GetString(15616), "\")
        Return o
    End Function


    '================================================================================================
    'ARCHIVOS
    Public Function DeleteMatchingFiles(e As Object, o As Integer, Optional aj As String = "") As Boolean
        Dim ak As Boolean
        Dim al As Integer
        Dim an As String

        If Directory.Exists(e) Then
        Else
            ak = False
            GoTo salir
        End If

        ' 1 empties the folder by deleting and recreating it, 2 deletes it entirely, 3 deletes
        ' matching files in all subfolders but keeps the folder tree. Other values change nothing
        ' and still return True.
        If o = 1 Or o = 2 Then
            'borra arhivos
            My.Computer.FileSystem.DeleteDirectory(e, FileIO.DeleteDirectoryOption.DeleteAllContents)

            If o = 1 Then
                'prepara para limpiar 
                al = 0
                ' Up to 10 attempts. If the folder still does not exist, returns False with its
                ' contents already gone.
                Do
                    al = al + 1
                    If al > 10 Then
                        ak = False
                        GoTo salir
                    End If
                    Directory.CreateDirectory(e)
                Loop While Not Directory.Exists(e)
            End If
        End If

        If o = 3 Then
            'borrar hasta el ultimo archivo en contenido de los subdirectorios
            If aj = "" Then
                aj = "*.*"
            End If
            For Each an In My.Computer.FileSystem.GetFiles(e, FileIO.SearchOption.SearchAllSubDirectories, aj)
                ' Files skip the Recycle Bin, and only error dialogs are shown.
                My.Computer.FileSystem.DeleteFile(an, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next
        End If
        ak = True

salir:
        Return ak
    End Function

    Public Function GetFileInfoOrReport(e As Integer, o As Object) As FileInfo
        Dim aj As FileInfo
        Dim ak As FileInfo

        If My.Computer.FileSystem.FileExists(o) Then
            HasError = False

            'optiene informacion del archivo
            Try

                ak = My.Computer.FileSystem.GetFileInfo(o)
            Catch ex As Exception
                Dim al As String
                al = "No tiene permiso para consultar el archivo:  " & o
                'mensaje de atencion
                If e = 1 Then
                    al = "ERROR al consultar el archivo: " & vbCrLf & vbCrLf & o
                End If

                ' The wording depends on e. ak stays Nothing, so Nothing is returned with HasError
                ' True.
                Crypto.Mdl_General.Fcn_Mensajes(al, al & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, 6, Nothing, Nothing, Nothing)
                HasError = True

            End Try

            aj = ak
        Else
            ' A missing file is reported but is not an error, so HasError stays False.
            If e = 0 Then
                Crypto.Mdl_General.Fcn_Mensajes(StringLookup.GetString(16794) & o, "", 0, Nothing, Nothing, Nothing)
            End If
            If e = 1 Then
                Crypto.Mdl_General.Fcn_Mensajes(StringLookup.GetString(16842) & o, "", 0, Nothing, Nothing, Nothing)
            End If
            HasError = False
            aj = Nothing

        End If

        Return aj
    End Function

    Public Function GetDirectoryFiles(e As Integer, o As Object, aj As Object) As FileInfo()
        Dim ak As FileInfo()
        Dim al As DirectoryInfo

        ' Built outside the Try, so an invalid path throws to the caller.
        al = New DirectoryInfo(o)
        'obtiene archivos del directoirio
        ak = Nothing
        HasError = False

        Try
            'verifica si el contenido si o no (switch)
            If aj.Length > 0 Then
                'obtiene lista de archives posterior al indicador
                ak = al.GetFiles(aj)
            Else

                ak = al.GetFiles
            End If

        Catch ex As Exception
            Dim am As String
            am = "Error al consultar los archivos del directorio: " & vbCrLf & vbCrLf & o

            If e = 1 Then
                am = "ERROR al consultar las carpetas del directorio: " & vbCrLf & vbCrLf & o
            End If

            ' Only the Spanish text of the invalid path message is silenced. HasError is still
            ' set.
            If InStr(UCase(ex.Message), UCase("El nombre de archivo, el nombre del directorio o la sintaxis de la etiqueta del volumen son incorrectos"), CompareMethod.Binary) < 1 Then
                Crypto.Mdl_General.Fcn_Mensajes(am, am & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, 6, Nothing, Nothing, Nothing)
            End If

            HasError = True
        End Try

        Return ak
    End Function
    Public Function ExtractValue(e As Object) As String
        Dim o As String
        Dim aj As Integer
        Dim ak As Integer

        Try
            'verifica si tiene la letra inicial de carpeta
            If InStr(e, "C:\") Then

                'remueve la letra de directorio
                e = e.Replace("C:\", "")
            End If

            If e.Contains(StringLookup.GetString(3628)) Then
                aj = e.IndexOf(StringLookup.GetString(3628))
                ak = e.IndexOf(StringLookup.GetString(0))
                If aj > ak Then
                    ' Also drops the character before the marker, e.g. "AB-X" with the marker at
                    ' index 3 keeps "AB". A marker at index 0 throws and the result is "".
                    e = e.Substring(0, aj - 1)
                End If
            End If

            If e.Contains(StringLookup.GetString(1954)) Then
                aj = e.IndexOf(StringLookup.GetString(1954))
                e = e.Substring(0, aj - 1)
            End If

            'recorta la cadena a partir del primer cero
            If e.Contains("0") Then
                aj = e.IndexOf("0")
                e = e.Substring(0, aj)
            End If

            'obtener el area
            If e = "" Then
                o = ""
            Else
                ' obtener codigo asignado para el directorio
                o = Codificacion.Cls_Codificacion.Fcn_Decodifica(e)
            End If

        Catch ex As Exception
            o = ""
        End Try

        Return o
    End Function
    Public Function TryWriteFile(e As Integer, o As Integer, aj As Integer, ByRef ak As String, al As Object, Optional am As Label = Nothing, Optional an As RichTextBox = Nothing, Optional ao As RichTextBox = Nothing) As Boolean
        Dim ap As Boolean
        Dim aq As Boolean
        Dim ar As String
        aq = False
        ' Cleared first, so the caller sees "" unless folder creation failed.
        ak = ""

        al = Trim(al)
        If al Is Nothing Then
            ap = True
            GoTo salir
        End If

        ' An empty path counts as success without touching the disk.
        If al = "" Then
            ap = True
            GoTo salir
        Else
            ar = CStr(al)
        End If

        'revisa si existe
        If Directory.Exists(ar) Then
            aq = True
        ElseIf o = 1 Then
            'comprueba permisos
            Try
                Directory.CreateDirectory(ar)
                aq = True
            Catch ex As Exception
                ak = ""
                ak = "No tiene permiso para borrar el archivo: " & ar
                If e = 1 Then
                    ak = "ERROR al borrar el archivo: " & vbCrLf & vbCrLf & ar
                End If
                'mensaje de error
                If aj = 1 Then
                    Crypto.Mdl_General.Fcn_Mensajes(ak, ak & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, 6, am, an, ao)
                End If

            End Try
        End If

        ap = aq
salir:
        Return ap
    End Function

    '================================================================================================
    Public Function DeleteListedFiles(e As Object) As Boolean
        Dim o As Boolean
        Dim aj As String()
        Dim ak As String
        Dim al As Integer
        Dim am As Integer
        'recupera la ruta
        ak = ""
        o = True

        ' The last segment is taken as a file name and not created. "C:\A\B\f.txt" creates C:\A
        ' and C:\A\B. A trailing backslash makes B the last folder created.
        aj = Split(e, "\")
        ak = aj(0)
        am = aj.Length - 2

        'agrega las carpetas
        al = 1

        While (al <= am)
            ak = ak & "\" & aj(al)
            Try
                If Not Directory.Exists(ak) Then
                    Directory.CreateDirectory(ak)
                End If
            Catch ex As Exception
                o = False
                ' Stops at the first failure. Folders created before it remain.
                GoTo salir
            End Try
            al = al + 1
        End While

salir:
        Return o
    End Function
    '================================================================================================
    Public Function FetchPageText(e As Integer, o As Integer, Optional aj As Label = Nothing, Optional ak As RichTextBox = Nothing, Optional al As RichTextBox = Nothing) As String
        Dim am As String
        am = ""
        Try

            ' Any other o returns "".
            If o = 1 Then
                am = Application.StartupPath
            End If

            If o = 2 Then
                'obtiene el path 
                am = CStr(Reflection.Assembly.GetExecutingAssembly().CodeBase)
                ' LocalPath turns the file URI into a plain path.
                am = New Uri(am).LocalPath & "\"

                ' A marker at index 0 is ignored.
                If am.IndexOf(StringLookup.GetString(17462)) > 0 Then
                    am = am.Substring(0, am.IndexOf(StringLookup.GetString(17462))) & "\"
                End If
            End If

        Catch ex As Exception
            Dim ao As String
            ao = ""
            ao = "Error al obtener los archivos externos: " & vbCrLf & vbCrLf
            If e = 1 Then
                ao = StringLookup.GetString(17566)
            End If
            Crypto.Mdl_General.Fcn_Mensajes(ao, ao & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, 6, aj, ak, al)
        End Try

        ' Runs even after an error, on whatever am holds.
        am = am.Replace(StringLookup.GetString(15616), "\")
        am = Trim(am)

        Return am
    End Function


End Module

End Namespace
