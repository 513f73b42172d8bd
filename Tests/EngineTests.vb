' El motor Cls_Codificar tal como lo llama el programa: New Cls_Codificar(Encode)
Public Class EngineTests

    Private Shared Function Nuevo(ByVal Accion As Integer, ByVal Origen As String, Optional ByVal Cod As Integer = 0, Optional ByVal Enc As Integer = 0,
                                  Optional ByVal Com As Integer = 0, Optional ByVal Ofu As Integer = 0, Optional ByVal Pwd As String = Nothing) As Cls_Codificar_General.Encode
        Return New Cls_Codificar_General.Encode With {.InfoAccion = Accion, .Origen = Origen, .InfoCodificacion = Cod, .InfoEncriptado = Enc,
            .InfoCompresion = Com, .InfoOfuscacion = Ofu, .EncriptaPassword = Pwd, .Texto_DestinoObj = New RichTextBox,
            .MensajesObj = New RichTextBox, .ErrorMensajesObj = New RichTextBox}
    End Function

    <Fact>
    Public Sub Base64_IdaYVuelta_DevuelveElTextoDecodificado()
        Dim Esb, Esb2 As Cls_Codificar_General.EncodeStringByte
        ' The encoded text goes straight into decoding, so mode 0 must give back exactly the
        ' original string.
        Cls_Codificar_General.Fcn_Codifica(0, Nothing, Esb, "hola mundo", Nothing)
        Cls_Codificar_General.Fcn_DeCodifica(0, Nothing, Esb2, Esb.Texto, Nothing)
        Assert.Equal("hola mundo", Esb2.Texto)
    End Sub

    <Fact>
    Public Sub Texto_CadaCodificacion_IdaYVuelta()
        ' The ñ and € check that non-ASCII characters survive each coding.
        Const Original As String = "Texto de prueba: año 2024, 50 €."
        For Each Cod In {1, 2, 3}
            Dim E = Nuevo(0, Original, Cod)
            ' The constructor runs the whole operation; the results are read back from E
            ' afterwards.
            Dim Motor As New Cls_Codificar(E)
            Assert.False(E.ErrorFcn, E.ErrorMensaje)
            Assert.Equal(E.Destino, E.Texto_DestinoObj.Text)
            Assert.Equal(Cod = 1, E.Destino.Contains("/"))          'Lemon: Base64 normal (la cabecera da "/")
            Assert.Equal(Cod <> 3, E.Destino.EndsWith("="))          'Cherry: Base64URL sin relleno
            Assert.Contains("Origen:", E.MensajesObj.Text)

            ' The decode request gets no Cod, so the coding has to be recovered from the encoded
            ' text itself.
            Dim D = Nuevo(1, E.Destino)
            Motor = New Cls_Codificar(D)
            Assert.False(D.ErrorFcn, D.ErrorMensaje)
            Assert.Equal(Original, D.Destino)
            Assert.Equal(Original, D.Texto_DestinoObj.Text)
        Next
    End Sub

    <Fact>
    Public Sub Rtf_GzipEncriptadoOfuscado_IdaYVuelta()
        Dim Fuente As New RichTextBox With {.Text = "Texto enriquecido repetido, repetido, repetido"}
        Dim E = Nuevo(0, Fuente.Rtf, 0, 1, 1, 1, "clave")
        E.InfoOrigen = 1
        Dim Motor As New Cls_Codificar(E)
        Assert.False(E.ErrorFcn, E.ErrorMensaje)
        Assert.Equal(24, E.Encriptakey.Length)
        ' FromBase64String throws on invalid input, so this call on its own asserts that the
        ' output is standard Base64.
        Convert.FromBase64String(E.Destino)                            'Sin codificación: Base64 normal

        'El programa pasa el origen en Rtf: el Base64 va envuelto en Rtf
        Dim D = Nuevo(1, New RichTextBox With {.Text = E.Destino}.Rtf, Pwd:="clave")
        ' InfoDestino 1 asks for RTF output, which is why Destino must equal the original Rtf.
        D.InfoOrigen = 1 : D.InfoDestino = 1
        Motor = New Cls_Codificar(D)
        Assert.False(D.ErrorFcn, D.ErrorMensaje)
        Assert.Equal(Fuente.Rtf, D.Destino)
        ' TrimEnd lets the box's text carry trailing whitespace after the restored text.
        Assert.Equal(Fuente.Text, D.Texto_DestinoObj.Text.TrimEnd())
    End Sub

    <Fact>
    Public Sub Contrasena_ErroneaOFaltante_Rechazada()
        ' Coding 1 with encryption, so decoding requires the same password.
        Dim E = Nuevo(0, "secreto", 1, 1, Pwd:="buena")
        Dim Motor As New Cls_Codificar(E)

        Dim D = Nuevo(1, E.Destino, Pwd:="mala")
        Motor = New Cls_Codificar(D)
        Assert.True(D.ErrorFcn)
        Assert.Equal(CInt(Cls_Codificar_General.InfoError.Error_de_Encriptacion), D.ErrorCod)
        Assert.Contains("contraseña no es correcta", D.ErrorMensajesObj.Text)
        ' A failed decryption leaves no output bytes.
        Assert.Empty(D.DestinoBytes)

        ' With no password the error code differs from a wrong password, and Idioma 1 makes the
        ' message English.
        D = Nuevo(1, E.Destino)
        D.Idioma = 1
        Motor = New Cls_Codificar(D)
        Assert.Equal(CInt(Cls_Codificar_General.InfoError.Error_de_Valores_de_Encriptacion), D.ErrorCod)
        Assert.Contains("password is missing", D.ErrorMensaje)
    End Sub

    <Fact>
    Public Sub Entradas_Invalidas_Rechazadas()
        Dim Casos = {Nuevo(0, "", 1),                                  'sin entrada
                     Nuevo(0, "algo"),                                  'nada elegido
                     Nuevo(0, "algo", 1, 1),                            'encriptar sin contraseña
                     Nuevo(1, Convert.ToBase64String({1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12})), 'sin cabecera
                     Nuevo(1, "esto no es Base64!")}
        ' Only the encrypt-without-password case expects code 4; the other four expect 3.
        Dim Codigos = {3, 3, 4, 3, 3}
        For i = 0 To Casos.Length - 1
            Dim Motor As New Cls_Codificar(Casos(i))
            Assert.True(Casos(i).ErrorFcn, "caso " & i)
            Assert.Equal(Codigos(i), Casos(i).ErrorCod)
            Assert.NotEmpty(Casos(i).ErrorMensaje)
            ' Each error message also has to appear in the error box.
            Assert.Contains(Casos(i).ErrorMensaje, Casos(i).ErrorMensajesObj.Text)
        Next
    End Sub

    <Fact>
    Public Sub Archivo_CodificadoAEnc_YDecodificado_SinTocarElOrigen()
        ' The GUID gives each run its own temporary folder.
        Dim Base As String = Path.Combine(Path.GetTempPath(), "eng_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Base, "vuelta"))
        Dim Origen As String = Path.Combine(Base, "datos.bin")
        ' 3000 bytes cycling 0..255 cover every byte value several times.
        Dim Bytes() As Byte = Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 256)).ToArray()
        File.WriteAllBytes(Origen, Bytes)

        Dim E = Nuevo(0, Nothing, 0, 0, 1)
        ' The destination equals the source, and the engine must then write to Origen & ".enc" and
        ' leave the source untouched.
        E.InfoOrigen = 2 : E.OrigenBytes = File.ReadAllBytes(Origen) : E.Archivo_Origen = Origen : E.Archivo_Destino = Origen
        Dim Motor As New Cls_Codificar(E)
        Assert.False(E.ErrorFcn, E.ErrorMensaje)
        Assert.Equal(Origen & ".enc", E.Archivo_Destino)
        Assert.Equal(Bytes, File.ReadAllBytes(Origen))
        Assert.Equal(E.DestinoBytes, File.ReadAllBytes(Origen & ".enc"))

        Dim D = Nuevo(1, Nothing)
        D.InfoOrigen = 2 : D.OrigenBytes = File.ReadAllBytes(Origen & ".enc") : D.Archivo_Origen = Origen & ".enc"
        ' The given destination ends in ".enc", yet the decoded file appears as "datos.bin" in
        ' "vuelta", so the extension is dropped.
        D.Archivo_Destino = Path.Combine(Base, "vuelta", "datos.bin.enc")
        Motor = New Cls_Codificar(D)
        Assert.False(D.ErrorFcn, D.ErrorMensaje)
        Assert.Equal(Bytes, File.ReadAllBytes(Path.Combine(Base, "vuelta", "datos.bin")))

        'Decodificar un archivo sin ".enc" sobre sí mismo se rechaza
        D.Archivo_Origen = Origen : D.Archivo_Destino = Origen
        Motor = New Cls_Codificar(D)
        Assert.True(D.ErrorFcn)
        Assert.Equal(Bytes, File.ReadAllBytes(Origen))
        Directory.Delete(Base, True)
    End Sub
End Class
