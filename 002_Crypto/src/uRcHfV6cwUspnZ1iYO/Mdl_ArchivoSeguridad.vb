Imports Crypto

Namespace uRcHfV6cwUspnZ1iYO

''' <summary>
''' Module-level helpers that write and read binary-serialized records and settings. They report
''' failure through the shared DocumentFileHelper.HasError flag.
''' </summary>
Friend Module Mdl_ArchivoSeguridad

    ''' <summary>
    ''' BinaryFormatter needs the Serializable attribute. SerializeRecord sets only the two indices,
    ''' so Timestamp is written as 0.
    ''' </summary>
    <Serializable()> _
    Public Structure StoredRecord

        Dim FirstIndex As Integer

        Dim SecondIndex As Integer

        Dim Timestamp As Long

    End Structure

    ''' <summary>
    ''' Reads one StoredRecord from a stream that must hold a BinaryFormatter payload. If reading
    ''' fails, no message is shown, the stream is closed and an all-zero record is returned, so
    ''' callers must check HasError to tell a failure apart from stored zeros.
    ''' </summary>
    Public Function DeserializeRecord(ByVal stream As Object) As StoredRecord

        Dim record As StoredRecord
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        ' The flag is cleared first so that a failure from an earlier call does not linger into
        ' this one.
        Document.Io.DocumentFileHelper.HasError = False

        Try

            record = CType(formatter.Deserialize(CType(stream, IO.Stream)), StoredRecord)

        Catch ex As Exception

            Document.Io.DocumentFileHelper.HasError = True

            ' The stream is closed here only when reading fails; after a successful read it stays
            ' open for the caller.
            CType(stream, IO.Stream).Close()

        End Try

        Return record

    End Function

    ''' <summary>
    ''' Writes both indices as one record. It returns False after showing an error, or True on
    ''' success. HasError is cleared or set to match the result.
    ''' </summary>
    Public Function SerializeRecord(ByVal stream As Object, ByVal firstIndex As Integer, ByVal secondIndex As Integer) As Boolean

        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim record As StoredRecord

        Document.Io.DocumentFileHelper.HasError = False

        record.FirstIndex = firstIndex

        record.SecondIndex = secondIndex

        formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        Try

            formatter.Serialize(CType(stream, IO.Stream), record)

        Catch ex As Exception

            Document.Io.DocumentFileHelper.HasError = True

            ' The wording depends on the mode: Mode 1 reports the encoding file and any other
            ' value reports the security file. The configured file path is appended in both cases.
            Dim message As String = "* Error al generar la Session del Archivo de Seguridad: " & AppContext.AppConfig.PathSettings.FilePath

            If AppContext.AppConfig.ModeHolder.Mode = 1 Then

                message = "* Error al generar la Session del Archivo de Codificación: " & AppContext.AppConfig.PathSettings.FilePath

            End If

            ' The short message is shown with a detailed text that adds the exception's HResult
            ' and its full ToString output.
            Fcn_Mensajes(message, message & vbCrLf & vbCrLf & ex.HResult & " : " & ex.ToString, TipoMsg.Err, Nothing, Nothing, Frm_Mens.Opc_DetExRichTextBox)

            CType(stream, IO.Stream).Close()

            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Reads saved settings back from a stream. On failure it sets HasError, shows an error and
    ''' closes the stream, then returns the variable's default value.
    ''' </summary>
    Public Function DeserializeSettings(ByVal stream As Object) As AppContext.AppConfig.SavedSettings

        Dim settings As AppContext.AppConfig.SavedSettings
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        Document.Io.DocumentFileHelper.HasError = False

        Try

            settings = CType(formatter.Deserialize(CType(stream, IO.Stream)), AppContext.AppConfig.SavedSettings)

        Catch ex As Exception

            Document.Io.DocumentFileHelper.HasError = True

            Dim message As String = "* Error al leer la Session del Archivo de Seguridad: " & AppContext.AppConfig.PathSettings.FilePath

            If AppContext.AppConfig.ModeHolder.Mode = 1 Then

                message = "* Error al leer la Session del Archivo de Codificación: " & AppContext.AppConfig.PathSettings.FilePath

            End If

            Fcn_Mensajes(message, message & vbCrLf & vbCrLf & ex.HResult & " : " & ex.ToString, TipoMsg.Err, Nothing, Nothing, Nothing)

            CType(stream, IO.Stream).Close()

        End Try

        Return settings

    End Function

    ''' <summary>
    ''' Writes the settings object to the stream and returns True. On failure it sets HasError,
    ''' reports the error, closes the stream and returns False.
    ''' </summary>
    Public Function SerializeSettings(ByVal stream As Object, ByVal settings As AppContext.AppConfig.SavedSettings) As Boolean

        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        Document.Io.DocumentFileHelper.HasError = False

        Try

            formatter.Serialize(CType(stream, IO.Stream), settings)

        Catch ex As Exception

            Document.Io.DocumentFileHelper.HasError = True

            Dim message As String = "* Error al generar la Llave del Archivo de Seguridad: " & AppContext.AppConfig.PathSettings.FilePath

            If AppContext.AppConfig.ModeHolder.Mode = 1 Then

                message = "* Error al generar la Llave del Archivo de Codificación: " & AppContext.AppConfig.PathSettings.FilePath

            End If

            Fcn_Mensajes(message, message & vbCrLf & vbCrLf & ex.HResult & " : " & ex.ToString, TipoMsg.Err, Nothing, Nothing, Nothing)

            CType(stream, IO.Stream).Close()

            Return False

        End Try

        Return True

    End Function

End Module

End Namespace
