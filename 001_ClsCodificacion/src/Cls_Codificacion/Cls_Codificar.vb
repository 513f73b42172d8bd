Namespace Cls_Codificacion
''' <Resumen>
''' Motor de Codificar / Decodificar: hace todo el trabajo dentro de New y deja los resultados en la
''' misma estructura Encode que recibe.
''' Orden fijo (el de InfoTipo): Original, Comprimido, Encriptado, [Ofuscado], Cabecera, Codificado.
''' </Resumen>
Public Class Cls_Codificar

    ''' <summary>
    ''' The whole run happens inside the constructor. It validates the request, runs Fcn_Codificar
    ''' or Fcn_Decodificar, writes the result to a file or text box and fills the statistics, all
    ''' through the ByRef Encode. Any failure calls Fcn_Error and leaves with Exit Sub, so the
    ''' caller reads Encode.ErrorFcn instead of catching an exception.
    ''' </summary>
    Public Sub New(ByRef Encode As Cls_Codificar_General.Encode)
        Dim Idioma As Integer = Encode.Idioma
        ' Error and output fields are cleared first, so a reused Encode never keeps the previous
        ' run's error or result. If validation fails, DestinoBytes stays an empty array and
        ' Destino stays "".
        Encode.ErrorFcn = False : Encode.ErrorCod = Cls_Codificar_General.InfoError.Correcto : Encode.ErrorExcp = Nothing : Encode.ErrorMensaje = ""
        Encode.DestinoBytes = New Byte() {} : Encode.Destino = ""
        Encode.FechaInicial = Date.Now

        ' Any InfoAccion other than Encode is handled as decoding.
        Dim Codificar As Boolean = (Encode.InfoAccion = Cls_Codificar_General.InfoAcc.Encode)
        Dim Archivo As Boolean = (Encode.InfoOrigen = Cls_Codificar_General.InfoOri.Archivo)

        'Validar los valores de entrada
        If Codificar And Encode.InfoEncriptado > 0 And Len(Encode.EncriptaPassword) = 0 Then
            Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Valores_de_Encriptacion, "Falta la contraseña para encriptar.", "The password to encrypt is missing.") : Exit Sub
        End If
        ' Input counts as present when either the text Origen or the byte array OrigenBytes is
        ' non-empty.
        If Len(Encode.Origen) = 0 And (Encode.OrigenBytes Is Nothing OrElse Encode.OrigenBytes.Length = 0) Then
            Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Valores_de_Entrada, "No hay información a procesar.", "There is no information to process.") : Exit Sub
        End If
        ' Encoding with all four options Sin_Definir is rejected. Decoding needs none of these
        ' options because the header supplies them.
        If Codificar And Encode.InfoCodificacion = Cls_Codificar_General.InfoCod.Sin_Definir And Encode.InfoEncriptado = Cls_Codificar_General.InfoEnc.Sin_Definir And
                Encode.InfoCompresion = Cls_Codificar_General.InfoCom.Sin_Definir And Encode.InfoOfuscacion = Cls_Codificar_General.InfoOfu.Sin_Definir Then
            Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Valores_de_Entrada, "Seleccione una codificación, encriptación, compresión u ofuscación.", "Choose a coding, encryption, compression or obfuscation.") : Exit Sub
        End If
        ' The target path is resolved and checked before any processing, so a bad path fails
        ' before the work is done.
        If Archivo AndAlso Not Fcn_ArchivoDestino(Encode, Codificar) Then Exit Sub

        Dim Datos() As Byte = Nothing
        Dim EsRtf As Boolean = False
        If Codificar Then
            If Not Fcn_Codificar(Encode, Datos) Then Exit Sub
        Else
            If Not Fcn_Decodificar(Encode, Datos, EsRtf) Then Exit Sub
        End If
        ' Both branches leave the final bytes in Datos: the ASCII characters of the encoded text,
        ' the raw header plus payload for an uncoded file, or the decoded payload.
        Encode.DestinoBytes = Datos

        'Salida
        If Archivo Then
            Try
                ' For a file only the bytes are written; Destino plays no part.
                IO.File.WriteAllBytes(Encode.Archivo_Destino, Encode.DestinoBytes)
                Fcn_Paso(Encode, "Archivo guardado: " & Encode.Archivo_Destino, "File saved: " & Encode.Archivo_Destino)
            Catch ex As Exception
                Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Programa, "No se pudo guardar el archivo: " & Encode.Archivo_Destino, "Could not save the file: " & Encode.Archivo_Destino, ex) : Exit Sub
            End Try
        ElseIf Encode.Texto_DestinoObj IsNot Nothing Then
            'Solo un texto Rtf decodificado es Rtf válido; el texto codificado (Base64) va siempre en .Text
            If EsRtf And Encode.InfoDestino = Cls_Codificar_General.InfoDes.TextoRtf Then
                Encode.Texto_DestinoObj.Rtf = Encode.Destino
            Else
                Encode.Texto_DestinoObj.Text = Encode.Destino
            End If
        End If

        'Estadistica
        Encode.DestinoLen = Encode.DestinoBytes.Length
        Encode.FechaFinal = Date.Now
        ' Elapsed seconds with three decimals; for example, half a second gives "0.500".
        Dim Segundos As String = (Encode.FechaFinal - Encode.FechaInicial).TotalSeconds.ToString("0.000")
        Encode.Estadistica = "Origen: " & Fcn_FrmFileSize(CStr(Encode.OrigenLen), Encode.OrigenLen) & ", Destino: " &
            Fcn_FrmFileSize(CStr(Encode.DestinoLen), Encode.DestinoLen) & ", Tiempo: " & Segundos & " s"
        ' Idioma 1 is English, and the Spanish text built just above is replaced.
        If Idioma = 1 Then
            Encode.Estadistica = "Source: " & Fcn_FrmFileSize(CStr(Encode.OrigenLen), Encode.OrigenLen) & ", Target: " &
                Fcn_FrmFileSize(CStr(Encode.DestinoLen), Encode.DestinoLen) & ", Time: " & Segundos & " s"
        End If
        Fcn_Mensajes(Encode.Estadistica, "", 4, Nothing, Encode.MensajesObj)
    End Sub

    Private Function Fcn_Codificar(ByRef Encode As Cls_Codificar_General.Encode, ByRef Datos() As Byte) As Boolean
        Dim Idioma As Integer = Encode.Idioma
        Dim Esb As Cls_Codificar_General.EncodeStringByte
        ' OrigenBytes wins whenever it is not Nothing; otherwise the text is taken as UTF-8.
        ' OrigenLen is therefore the input size before any step.
        Datos = If(Encode.OrigenBytes, Text.Encoding.UTF8.GetBytes(Encode.Origen))
        Encode.OrigenLen = Datos.Length

        If Encode.InfoCompresion = Cls_Codificar_General.InfoCom.Gzip Then
            Fcn_Paso(Encode, "Comprimiendo (Gzip)", "Compressing (Gzip)")
            Esb = Cls_Codificar_General.Fcn_CompressString(Idioma, Nothing, Datos)
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
            Datos = Esb.Bytes
        End If

        If Encode.InfoEncriptado = Cls_Codificar_General.InfoEnc.Nectarine Then
            Fcn_Paso(Encode, "Encriptando", "Encrypting")
            ' Esb is reset before being passed ByRef, so the check below only sees this step's
            ' result.
            Esb = Nothing
            ' The cipher is built from the password alone. Decoding builds it the same way from
            ' the same password, so the header carries no key.
            Dim Cifra As New Cls_Encriptar(Idioma, Esb, Encode.EncriptaPassword)
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
            ' Key and IV are copied into Encode for the caller; they are not added to the output
            ' bytes.
            Encode.Encriptakey = Cifra.EncTDes_Struct.key
            Encode.EncriptaVector = Cifra.EncTDes_Struct.Iv
            Cifra.Fcn_EncTDes_Encrypt(Idioma, Esb, Datos)
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
            Datos = Esb.Bytes
        End If

        'La Ofuscacion va despues de Encriptar y antes de la Cabecera: antes de Comprimir estropearia la
        'compresion, antes de Encriptar el cifrado la borraria, y la Cabecera debe quedar legible.
        If Encode.InfoOfuscacion = Cls_Codificar_General.InfoOfu.Kumquat Then
            Fcn_Paso(Encode, "Ofuscando", "Obfuscating")
            Esb = Cls_Codificar_General.Fcn_OfuscaObfuscate(Idioma, Nothing, Datos)
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
            Datos = Esb.Bytes
        End If

        ' The header records which options were applied, including the origin type. Decoding reads
        ' it back and undoes only those steps, whatever options the caller sets then.
        Dim Cab As New Cls_Codificar_General.EncodeCab With {.CabeceraPrevio = Cls_Codificar_General.PRG_COD_CABECERAPREVIO, .CabeceraPosterior = Cls_Codificar_General.PRG_COD_CABECERAPOSTERIOR,
            .InfoOrigen = Encode.InfoOrigen, .InfoCodificacion = Encode.InfoCodificacion, .InfoEncriptado = Encode.InfoEncriptado,
            .InfoCompresion = Encode.InfoCompresion, .InfoOfuscacion = Encode.InfoOfuscacion}
        Dim OpcFcn As Opc_Funciones = Cls_Codificar_General.Fcn_CodificaCab(Idioma, Cab)
        If OpcFcn.ErrorFcn Then
            ' Fcn_Error returns False, so this ends the encoding as failed.
            Return Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Programa, OpcFcn.ErrorMensaje, OpcFcn.ErrorMensaje, OpcFcn.ErrorExcp)
        End If
        Datos = Cab.Cabecera.Concat(Datos).ToArray()

        'Un archivo sin Codificacion se guarda en bytes; un texto siempre sale en Base64
        If Encode.InfoOrigen = Cls_Codificar_General.InfoOri.Archivo And Encode.InfoCodificacion = Cls_Codificar_General.InfoCod.Sin_Definir Then Return True
        Fcn_Paso(Encode, "Codificando", "Encoding")
        Esb = Nothing
        ' Fcn_Codifica turns Datos into Base64 text, returned in Esb.Texto.
        Cls_Codificar_General.Fcn_Codifica(Idioma, Nothing, Esb, Nothing, Datos)
        If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
        Encode.Destino = Esb.Texto
        ' Orange and Cherry give URL-safe text, and Cherry also drops the padding. For example,
        ' "a+b/cQ==" stays as it is for plain Base64, becomes "a-b_cQ==" for Orange and "a-b_cQ"
        ' for Cherry.
        If Encode.InfoCodificacion = Cls_Codificar_General.InfoCod.Orange Or Encode.InfoCodificacion = Cls_Codificar_General.InfoCod.Cherry Then
            Encode.Destino = Encode.Destino.Replace("+", "-").Replace("/", "_")
        End If
        If Encode.InfoCodificacion = Cls_Codificar_General.InfoCod.Cherry Then Encode.Destino = Encode.Destino.TrimEnd("="c)
        ' Base64 characters are all ASCII, so DestinoBytes holds exactly the characters of
        ' Destino, one byte each.
        Datos = Text.Encoding.ASCII.GetBytes(Encode.Destino)
        Return True
    End Function

    Private Function Fcn_Decodificar(ByRef Encode As Cls_Codificar_General.Encode, ByRef Datos() As Byte, ByRef EsRtf As Boolean) As Boolean
        Dim Idioma As Integer = Encode.Idioma
        Dim Esb As Cls_Codificar_General.EncodeStringByte

        ' Input whose first bytes equal the header prefix is taken as raw header plus payload,
        ' that is, a file saved without coding. An input shorter than the prefix never matches.
        If Encode.OrigenBytes IsNot Nothing AndAlso Encode.OrigenBytes.Take(Cls_Codificar_General.PRG_COD_CABECERAPREVIO.Length).SequenceEqual(Cls_Codificar_General.PRG_COD_CABECERAPREVIO) Then
            Datos = Encode.OrigenBytes 'Archivo guardado en bytes, sin Codificacion
        Else
            ' Otherwise the input is Base64 text, taken from Origen or, when that is Nothing, from
            ' OrigenBytes read as ASCII.
            Dim Texto As String = If(Encode.Origen, Text.Encoding.ASCII.GetString(Encode.OrigenBytes))
            ' Rtf input is reduced to its plain text through a RichTextBox, so only the Base64
            ' characters reach the decoder and not the Rtf markup.
            If Encode.InfoOrigen = Cls_Codificar_General.InfoOri.TextoRtf AndAlso Texto.StartsWith("{\rtf") Then
                Using Rtb As New RichTextBox
                    Rtb.Rtf = Texto
                    Texto = Rtb.Text
                End Using
            End If
            'Orange y Cherry vuelven a Base64 (Lemon): - y _ a + y /, sin espacios y con el relleno "="
            Texto = New String(Texto.Where(Function(c) Not Char.IsWhiteSpace(c)).ToArray()).Replace("-", "+").Replace("_", "/")
            ' Pads to a multiple of four. For example, "a-b_cQ" (6 characters) becomes "a+b/cQ"
            ' above, then gets (4 - 6 Mod 4) Mod 4 = 2 signs to give "a+b/cQ=="; an 8-character
            ' text gets (4 - 0) Mod 4 = 0 and is left unchanged.
            Texto = Texto.PadRight(Texto.Length + (4 - Texto.Length Mod 4) Mod 4, "="c)
            Fcn_Paso(Encode, "Decodificando", "Decoding")
            Esb = Nothing
            Cls_Codificar_General.Fcn_DeCodifica(Idioma, Nothing, Esb, Texto, Nothing)
            ' Text that is not valid Base64 is reported as an input error, not a program error.
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb, Cls_Codificar_General.InfoError.Error_de_Valores_de_Entrada)
            Datos = Esb.Bytes
        End If
        ' For the statistics, OrigenLen is the raw input size before decoding.
        Encode.OrigenLen = If(Encode.OrigenBytes, Text.Encoding.UTF8.GetBytes(Encode.Origen)).Length

        Dim Cab As New Cls_Codificar_General.EncodeCab With {.CabeceraPrevio = Cls_Codificar_General.PRG_COD_CABECERAPREVIO, .CabeceraPosterior = Cls_Codificar_General.PRG_COD_CABECERAPOSTERIOR}
        Esb = Nothing
        ' The header must be read successfully; data without a readable header fails here as an
        ' input error.
        Cls_Codificar_General.Fcn_CodificaCabLee(Idioma, Esb, Datos, Cab)
        If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb, Cls_Codificar_General.InfoError.Error_de_Valores_de_Entrada)
        ' The origin type comes from the header, not from the request, so Rtf output depends on
        ' how the data was encoded.
        EsRtf = (Cab.InfoOrigen = Cls_Codificar_General.InfoOri.TextoRtf)

        'Se deshacen solo los pasos que indica la Cabecera, en orden inverso
        If Cab.InfoOfuscacion = Cls_Codificar_General.InfoOfu.Kumquat Then
            Fcn_Paso(Encode, "Desofuscando", "Deobfuscating")
            Esb = Cls_Codificar_General.Fcn_DesOfuscaObfuscate(Idioma, Nothing, Datos)
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
            Datos = Esb.Bytes
        End If

        If Cab.InfoEncriptado = Cls_Codificar_General.InfoEnc.Nectarine Then
            ' A missing password is only an error once the header shows the data is encrypted.
            If Len(Encode.EncriptaPassword) = 0 Then
                Return Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Valores_de_Encriptacion, "La información está encriptada: falta la contraseña.", "The information is encrypted: the password is missing.")
            End If
            Fcn_Paso(Encode, "Desencriptando", "Decrypting")
            Esb = Nothing
            Dim Cifra As New Cls_Encriptar(Idioma, Esb, Encode.EncriptaPassword)
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
            Encode.Encriptakey = Cifra.EncTDes_Struct.key
            Encode.EncriptaVector = Cifra.EncTDes_Struct.Iv
            Cifra.Fcn_EncTDes_Decrypt(Idioma, Esb, Datos)
            ' Any decryption failure is reported as a wrong password, under the encryption error
            ' code.
            If Esb.ErrorFcn Then
                Return Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Encriptacion, "No se pudo desencriptar: la contraseña no es correcta.", "Could not decrypt: the password is wrong.", Esb.ErrorExcp)
            End If
            Datos = Esb.Bytes
        End If

        If Cab.InfoCompresion = Cls_Codificar_General.InfoCom.Gzip Then
            Fcn_Paso(Encode, "Descomprimiendo (Gzip)", "Decompressing (Gzip)")
            Esb = Cls_Codificar_General.Fcn_DecompressString(Idioma, Nothing, Datos)
            If Esb.ErrorFcn Then Return Fcn_ErrorPaso(Encode, Esb)
            Datos = Esb.Bytes
        End If

        ' A file result stays in bytes only. Text is rebuilt as UTF-8, the same encoding used when
        ' encoding.
        If Encode.InfoOrigen <> Cls_Codificar_General.InfoOri.Archivo Then Encode.Destino = Text.Encoding.UTF8.GetString(Datos)
        Return True
    End Function

    ''' <Resumen>
    ''' Archivo destino: con Archivo_Ext al Codificar, sin ella al Decodificar; nunca el de Origen
    ''' </Resumen>
    Private Function Fcn_ArchivoDestino(ByRef Encode As Cls_Codificar_General.Encode, ByVal Codificar As Boolean) As Boolean
        ' Archivo_Ext is read through the type, so it is the same for every request.
        Dim Ext As String = Cls_Codificar_General.Encode.Archivo_Ext
        ' Example: origin C:\a\doc.txt with no explicit target gives doc.txt plus Ext when
        ' encoding. Decoding doc.txt plus Ext strips Ext back to doc.txt. Decoding doc.txt itself
        ' leaves the origin path, which the check below rejects.
        Dim Destino As String = If(String.IsNullOrEmpty(Encode.Archivo_Destino), Encode.Archivo_Origen, Encode.Archivo_Destino)
        If String.IsNullOrEmpty(Destino) Or String.IsNullOrEmpty(Encode.Archivo_Origen) Then
            Return Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Valores_de_Entrada, "Falta el archivo de origen.", "The source file is missing.")
        End If
        If Codificar And Not Destino.EndsWith(Ext, StringComparison.OrdinalIgnoreCase) Then Destino &= Ext
        If Not Codificar And Destino.EndsWith(Ext, StringComparison.OrdinalIgnoreCase) Then Destino = Destino.Substring(0, Destino.Length - Ext.Length)
        ' Both paths are made absolute and compared ignoring case, so a relative or differently
        ' cased name for the source is still caught.
        If String.Equals(IO.Path.GetFullPath(Destino), IO.Path.GetFullPath(Encode.Archivo_Origen), StringComparison.OrdinalIgnoreCase) Then
            Return Fcn_Error(Encode, Cls_Codificar_General.InfoError.Error_de_Valores_de_Entrada, "El archivo destino no puede ser el de origen: " & Destino, "The target file cannot be the source file: " & Destino)
        End If
        ' The resolved path is written back into Encode, and the constructor saves to it.
        Encode.Archivo_Destino = Destino
        Return True
    End Function

    ''' <summary>
    ''' Step messages go to MensajesObj in the caller's language, with Idioma 1 meaning English.
    ''' </summary>
    Private Sub Fcn_Paso(ByVal Encode As Cls_Codificar_General.Encode, ByVal Mensaje As String, ByVal MensajeEng As String)
        Fcn_Mensajes(If(Encode.Idioma = 1, MensajeEng, Mensaje), "", 4, Nothing, Encode.MensajesObj)
    End Sub

    ''' <summary>
    ''' The helper's message is used for both languages. The error code defaults to
    ''' Error_de_Programa unless the caller passes an input error.
    ''' </summary>
    Private Function Fcn_ErrorPaso(ByRef Encode As Cls_Codificar_General.Encode, ByVal Esb As Cls_Codificar_General.EncodeStringByte, Optional ByVal ErrorCod As Integer = Cls_Codificar_General.InfoError.Error_de_Programa) As Boolean
        Return Fcn_Error(Encode, ErrorCod, Esb.ErrorMensaje, Esb.ErrorMensaje, Esb.ErrorExcp)
    End Function

    ''' <summary>
    ''' Always returns False, so callers fail and stop in one line with Return Fcn_Error(...). Error
    ''' messages go to ErrorMensajesObj, kept apart from the step messages.
    ''' </summary>
    Private Function Fcn_Error(ByRef Encode As Cls_Codificar_General.Encode, ByVal ErrorCod As Integer, ByVal Mensaje As String, ByVal MensajeEng As String, Optional ByVal ErrorExcp As Exception = Nothing) As Boolean
        Encode.ErrorFcn = True
        Encode.ErrorCod = ErrorCod
        Encode.ErrorExcp = ErrorExcp
        Encode.ErrorMensaje = If(Encode.Idioma = 1, MensajeEng, Mensaje)
        Fcn_Mensajes(Encode.ErrorMensaje, "", 4, Nothing, Encode.ErrorMensajesObj)
        Return False
    End Function

End Class
End Namespace
