' Provides file helpers that read a whole file into bytes, write bytes or text, copy a file with
' optional removal of the source, save and load rich text controls, and find a free numbered file
' name. Most methods report through an Opc_Funciones status, reset by Fcn_OpcFcnInit and filled
' with ErrorFcn, ErrorExcp and ErrorMensaje on failure or Mensaje on success. The copy and
' numbered-file methods instead return a Boolean and hand error text back by reference. A
' messageMode of 1 swaps every message for an alternate looked-up text. GetFreeNumberedFile relies
' on EnsureFolder and MatchingFileExists to probe the folder before it reserves a name.
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports StringResources
Imports Crypto.Mdl_General

Namespace Document.Io
    Partial Module DocumentFileHelper

        Public HasError As Boolean

        Public PendingSource As Object, PendingTarget As Object

        ''' <summary>
        ''' Loads the entire file into buffer in a single read. The status carries any error, and
        ''' the caller must check ErrorFcn before using buffer.
        ''' </summary>
        Public Function ReadFileBytes(ByVal messageMode As Integer, ByVal filePath As Object, ByRef buffer() As Byte) As Opc_Funciones

            Dim status As Opc_Funciones

            Dim stream As FileStream

            Dim length As Long

            Fcn_OpcFcnInit(status)

            ' Cleared first, so a missing, unopenable or empty file leaves the caller with Nothing
            ' rather than a stale array.
            buffer = Nothing

            ' Checking for the file up front reports a missing file through the status without
            ' raising an exception.
            If Not My.Computer.FileSystem.FileExists(filePath) Then

                'El archivo a leer no existe

                status.ErrorFcn = True

                ' The message is looked-up text followed by the path. When messageMode is 1, the
                ' next line replaces it with the alternate text.
                status.ErrorMensaje = StringLookup.A4K10ZfUtj(15814) & filePath

                If messageMode = 1 Then status.ErrorMensaje = StringLookup.A4K10ZfUtj(15862) & filePath

                Return status

            End If

            Try

                'Abre el archivo para lectura

                stream = New FileStream(CStr(filePath), FileMode.Open, FileAccess.Read)

            Catch ex As Exception

                'No se puede acceder al archivo a leer

                status.ErrorFcn = True

                status.ErrorExcp = ex

                status.ErrorMensaje = StringLookup.A4K10ZfUtj(15900) & filePath

                If messageMode = 1 Then status.ErrorMensaje = StringLookup.A4K10ZfUtj(15958) & filePath

                ' Appends the full exception text and its message to whatever message was chosen
                ' above.
                status.ErrorMensaje &= StringLookup.A4K10ZfUtj(15352) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                Return status

            End Try

            'Obtiene la longitud del archivo origen

            length = stream.Length

            ' For a zero-length file no array is created, so buffer stays Nothing while the status
            ' still reports success.
            If length > 0 Then

                ' A file longer than Integer.MaxValue bytes makes CInt throw here, and that case
                ' lands in the catch below as a read error.
                Try

                    'Crea el arreglo donde están los bytes

                    ReDim buffer(CInt(length - 1))

                    'Lee del archivo el fragmento

                    stream.Read(buffer, 0, CInt(length))

                Catch ex As Exception

                    'Error al leer el fragmento del arreglo

                    status.ErrorFcn = True

                    status.ErrorExcp = ex

                    ' The stream is closed before returning, because the normal close further down
                    ' is skipped on this path.
                    stream.Close()

                    status.ErrorMensaje = StringLookup.A4K10ZfUtj(16002) & filePath

                    If messageMode = 1 Then status.ErrorMensaje = StringLookup.A4K10ZfUtj(16058) & filePath

                    status.ErrorMensaje &= StringLookup.A4K10ZfUtj(15352) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                    Return status

                End Try

            End If

            ' The close is wrapped on its own, so a failure here is reported as an error even
            ' though buffer already holds the bytes.
            Try

                'Cierra el archivo una vez que se cargó toda la información

                stream.Close()

            Catch ex As Exception

                'No es posible cerrar un archivo que ya ha sido abierto y leído

                status.ErrorFcn = True

                status.ErrorExcp = ex

                status.ErrorMensaje = StringLookup.A4K10ZfUtj(16102) & filePath

                If messageMode = 1 Then status.ErrorMensaje = StringLookup.A4K10ZfUtj(16160) & filePath

                status.ErrorMensaje &= StringLookup.A4K10ZfUtj(15352) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                Return status

            End Try

            Return status

        End Function

        ''' <summary>
        ''' Writes data as bytes when it is not Nothing, and otherwise writes text. An empty array,
        ''' or text that is Nothing or empty, returns the reset status without touching the file and
        ''' with no Mensaje set.
        ''' </summary>
        Public Function WriteFileContent(ByVal messageMode As Integer, ByVal target As Object, ByVal data As Object, ByVal text As Object) As Opc_Funciones

            Dim status As Opc_Funciones

            Fcn_OpcFcnInit(status)

            Try

                If data Is Nothing Then

                    If text Is Nothing OrElse Len(text) < 1 Then Return status

                    File.WriteAllText(target, text)

                Else

                    ' data must be an array. Any other type throws InvalidCastException here,
                    ' which the catch reports as a write error.
                    If DirectCast(data, Array).Length < 1 Then Return status

                    File.WriteAllBytes(target, data)

                End If

                ' The success message is set only after the write has returned.
                status.Mensaje = StringLookup.A4K10ZfUtj(16204) & target

                If messageMode = 1 Then status.Mensaje = StringLookup.A4K10ZfUtj(16244) & target

                Return status

            Catch ex As Exception

                status.ErrorFcn = True

                status.ErrorExcp = ex

                status.ErrorMensaje = StringLookup.A4K10ZfUtj(16272) & target

                If messageMode = 1 Then status.ErrorMensaje = StringLookup.A4K10ZfUtj(16326) & target

                status.ErrorMensaje &= StringLookup.A4K10ZfUtj(15352) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                Return status

            End Try

        End Function

        ''' <summary>
        ''' Copies sourcePath to targetPath and returns False on failure, with the detailed text in
        ''' errorText. When showMessages is 1, the short message is also shown through Fcn_Mensajes.
        ''' </summary>
        Public Function TryCopyFile(ByVal messageMode As Integer, ByVal deleteSource As Integer, ByVal showMessages As Integer, ByVal sourcePath As Object, ByVal targetPath As Object, ByRef errorText As Object) As Boolean

            errorText = ""

            Try

                'Copia el archivo al destino

                FileCopy(sourcePath, targetPath)

            Catch ex As Exception

                Dim message As String = StringLookup.A4K10ZfUtj(16368) & sourcePath & StringLookup.A4K10ZfUtj(16420) & targetPath

                If messageMode = 1 Then message = StringLookup.A4K10ZfUtj(16430) & sourcePath & StringLookup.A4K10ZfUtj(16472) & targetPath

                ' The detail is the short message, a looked-up separator text, the full exception
                ' text and its message.
                Dim detail As String = message & StringLookup.A4K10ZfUtj(2614) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                errorText = detail

                If showMessages = 1 Then Fcn_Mensajes(message, detail, 0, Nothing, Nothing, Nothing)

                Return False

            End Try

            ' Deletion is attempted only after a successful copy. Its errors are swallowed, so the
            ' method returns True even if the source remains.
            If deleteSource = 1 Then

                Try

                    If My.Computer.FileSystem.FileExists(sourcePath) Then My.Computer.FileSystem.DeleteFile(sourcePath)

                Catch ex As Exception

                End Try

            End If

            'Retorna un valor exitoso

            Return True

        End Function

        ''' <summary>
        ''' target is late-bound and must expose Text and SaveFile. When Text is empty, nothing is
        ''' written and the reset status is returned with no message.
        ''' </summary>
        Public Function SaveRichTextDocument(ByVal messageMode As Integer, ByVal target As Object, ByVal filePath As Object) As Opc_Funciones

            Dim result As Opc_Funciones

            Dim status As Opc_Funciones

            Fcn_OpcFcnInit(status)

            Try

                ' Len of Nothing is 0, so a control with no text takes the same path as empty
                ' text.
                If Len(target.Text) >= 1 Then

                    'Carga el archivo con formato enriquecido

                    target.SaveFile(filePath, RichTextBoxStreamType.RichText)

                    status.Mensaje = StringLookup.A4K10ZfUtj(16204) & filePath

                    If messageMode = 1 Then status.Mensaje = StringLookup.A4K10ZfUtj(16244) & filePath

                End If

                result = status

            Catch ex As Exception

                status.ErrorFcn = True

                status.ErrorExcp = ex

                status.ErrorMensaje = StringLookup.A4K10ZfUtj(16272) & filePath

                If messageMode = 1 Then status.ErrorMensaje = StringLookup.A4K10ZfUtj(16326) & filePath

                status.ErrorMensaje &= StringLookup.A4K10ZfUtj(15352) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                result = status

            End Try

            Return result

        End Function

        ''' <summary>
        ''' Picks the stream type from the file's extension and loads the file into the late-bound
        ''' target. PlainText is the default.
        ''' </summary>
        Public Function LoadDocumentByExtension(ByVal messageMode As Integer, ByVal target As Object, ByVal filePath As Object) As Opc_Funciones

            Dim streamType As RichTextBoxStreamType

            Dim result As Opc_Funciones

            Dim status As Opc_Funciones

            streamType = RichTextBoxStreamType.PlainText

            Fcn_OpcFcnInit(status)

            ' The extension of the segment returned by GetPathSegment is searched for a looked-up
            ' text. InStr gives its 1-based position, or 0 when it is absent.
            Dim richPosition As Integer = InStr(Path.GetExtension(GetPathSegment(filePath, 2, 0)), StringLookup.A4K10ZfUtj(16484))

            Dim otherPosition As Integer = InStr(Path.GetExtension(GetPathSegment(filePath, 2, 0)), StringLookup.A4K10ZfUtj(16496))

            ' Finding either looked-up text anywhere in the extension selects RichText.
            If richPosition > 0 Or otherPosition > 0 Then streamType = RichTextBoxStreamType.RichText

            Try

                'Carga el contenido del archivo

                target.LoadFile(filePath, streamType)

                ' The success message is set only after LoadFile returns.
                status.Mensaje = StringLookup.A4K10ZfUtj(16508) & filePath

                If messageMode = 1 Then status.Mensaje = StringLookup.A4K10ZfUtj(16550) & filePath

                result = status

            Catch ex As Exception

                status.ErrorFcn = True

                status.ErrorExcp = ex

                status.ErrorMensaje = StringLookup.A4K10ZfUtj(16584) & filePath

                If messageMode = 1 Then status.ErrorMensaje = StringLookup.A4K10ZfUtj(16640) & filePath

                status.ErrorMensaje &= StringLookup.A4K10ZfUtj(15352) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                result = status

            End Try

            Return result

        End Function

        ''' <summary>
        ''' Builds the wildcard pattern prefix &amp; namePart &amp; suffix and reports whether
        ''' Directory.GetFiles finds any match in folderPath. There is no Try, so a missing folder
        ''' raises DirectoryNotFoundException to the caller.
        ''' </summary>
        Public Function MatchingFileExists(ByVal messageMode As Integer, ByVal folderPath As Object, ByVal namePart As Object, ByVal prefix As Object, ByVal suffix As Object, ByVal callerMode As Integer, Optional ByVal statusLabel As Label = Nothing, Optional ByVal firstBox As RichTextBox = Nothing, Optional ByVal secondBox As RichTextBox = Nothing) As Boolean

            Dim pattern As String

            pattern = prefix & namePart & suffix

            If Directory.GetFiles(folderPath, pattern).Length > 0 Then Return True

            Return False

        End Function

        ''' <summary>
        ''' Finds the lowest number from 1 to 9999 whose formatted name has no match in the folder.
        ''' It returns that name and full path by reference and, when createFile is 1, creates an
        ''' empty file to reserve it.
        ''' </summary>
        Public Function GetFreeNumberedFile(ByVal messageMode As Integer, ByVal createFile As Integer, ByVal showMessages As Integer, ByRef errorMessage As String, ByVal folder As Object, ByVal baseName As Object, ByVal extensionPrefix As Object, ByVal extension As Object, ByVal numberFormat As Object, ByRef filePath As String, ByRef fileName As String, Optional ByVal statusLabel As Label = Nothing, Optional ByVal firstBox As RichTextBox = Nothing, Optional ByVal secondBox As RichTextBox = Nothing) As Boolean

            Dim fileNumber As Integer

            Dim namePart As String, extensionPart As String, folderPath As String

            Dim errorText As String

            namePart = ""

            errorText = ""

            errorMessage = ""

            filePath = ""

            fileName = ""

            'Arma la ruta de la carpeta destino

            folderPath = CStr(folder & StringLookup.A4K10ZfUtj(15624))

            folderPath = folderPath.Replace(StringLookup.A4K10ZfUtj(15616), StringLookup.A4K10ZfUtj(15624))

            extensionPart = CStr(extensionPrefix & extension)

            ' Runs before the search, because MatchingFileExists lists this folder with
            ' Directory.GetFiles, which throws when the folder does not exist.
            EnsureFolder(messageMode, 1, showMessages, errorMessage, folderPath, statusLabel, firstBox, secondBox)

            'Se trata de obtener un número libre

            fileNumber = 1

            Do

                ' For example, baseName "rep", numberFormat "0000", fileNumber 7 and an
                ' extensionPart of ".txt" give namePart "rep0007" and fileName "rep0007.txt".
                namePart = CStr(baseName & fileNumber.ToString(CStr(numberFormat)))

                fileName = namePart & extensionPart

                filePath = folderPath & fileName

                ' The first number for which MatchingFileExists finds no match in the folder is kept.
                ' messageMode is passed on as its callerMode.
                If Not MatchingFileExists(0, folderPath, namePart, "", StringLookup.A4K10ZfUtj(16688), messageMode) Then Exit Do

                fileNumber += 1

                ' Once number 9999 is taken, fileNumber reaches 10000 and both outputs are cleared
                ' before returning False.
                If fileNumber > 9999 Then

                    filePath = ""

                    fileName = ""

                    Return False

                End If

            Loop

            EnsureFolder(messageMode, 1, showMessages, errorMessage, folderPath, statusLabel, firstBox, secondBox)

            If createFile = 1 Then

                ' ThreadAbortException, SocketException and NullReferenceException return False
                ' without a message, leaving filePath, fileName and errorMessage as they were.
                Try

                    ' FileMode.Create makes a zero-length file, truncating one that already
                    ' exists, and it is closed at once so the name is reserved on disk.
                    Call New FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.Read).Close()

                Catch ex As ThreadAbortException

                    Return False

                Catch ex As SocketException

                    Return False

                Catch ex As NullReferenceException

                    Return False

                Catch ex As Exception

                    ' Any other failure builds the message, optionally shows it, clears both
                    ' outputs and passes the full detail back through errorMessage.
                    errorText = StringLookup.A4K10ZfUtj(16698) & filePath

                    If messageMode = 1 Then errorText = StringLookup.A4K10ZfUtj(16748) & filePath

                    If showMessages = 1 Then Fcn_Mensajes(errorText, errorText & StringLookup.A4K10ZfUtj(2614) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message, Crypto.TipoMsg.Err, statusLabel, firstBox, secondBox)

                    filePath = ""

                    fileName = ""

                    errorMessage = errorText & StringLookup.A4K10ZfUtj(2614) & ex.ToString() & StringLookup.A4K10ZfUtj(308) & ex.Message

                    Return False

                End Try

            End If

            'Retorna un valor exitoso

            Return True

        End Function

    End Module
End Namespace
