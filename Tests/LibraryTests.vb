Imports System.IO.Compression
Imports CG = Cls_Codificacion.Cls_Codificar_General

' Pasos de la librería tal como los llama el programa
Public Class LibraryTests

    ''' <summary>
    ''' The header round trip: Fcn_CodificaCab builds Cab.Cabecera from the five Info values and the
    ''' two marker fields, and Fcn_CodificaCabLee reads them back from the front of a byte array.
    ''' </summary>
    <Fact>
    Public Sub Cabecera_IdaYVuelta_YCabeceraDanadaRechazada()
        Dim Cab As New CG.EncodeCab With {.CabeceraPrevio = CG.PRG_COD_CABECERAPREVIO, .CabeceraPosterior = CG.PRG_COD_CABECERAPOSTERIOR,
            .InfoOrigen = 1, .InfoCodificacion = 2, .InfoEncriptado = 1, .InfoCompresion = 1, .InfoOfuscacion = 0}
        Assert.False(CG.Fcn_CodificaCab(0, Cab).ErrorFcn)
        ' Three payload bytes go after the header so the read can be checked for taking off
        ' exactly the header. Datos goes from header plus three bytes to just {7, 8, 9}, so
        ' Fcn_CodificaCabLee must replace the array it is given, not only read it.
        Dim Datos() As Byte = Cab.Cabecera.Concat(New Byte() {7, 8, 9}).ToArray()

        Dim Esb As CG.EncodeStringByte
        ' Leida is given only the two markers, so the Info values compared afterwards can only
        ' have come from the bytes that were read.
        Dim Leida As New CG.EncodeCab With {.CabeceraPrevio = CG.PRG_COD_CABECERAPREVIO, .CabeceraPosterior = CG.PRG_COD_CABECERAPOSTERIOR}
        CG.Fcn_CodificaCabLee(0, Esb, Datos, Leida)
        Assert.False(Esb.ErrorFcn)
        Assert.Equal(New Byte() {7, 8, 9}, Datos)
        Assert.Equal({1, 2, 1, 1, 0}, {Leida.InfoOrigen, Leida.InfoCodificacion, Leida.InfoEncriptado, Leida.InfoCompresion, Leida.InfoOfuscacion})

        ' With one payload byte after the header, index Length - 2 is the last header byte.
        ' Zeroing it damages the header, so the read must set ErrorFcn and leave CabeceraValida
        ' False.
        Dim Danada() As Byte = Cab.Cabecera.Concat(New Byte() {7}).ToArray()
        Danada(Danada.Length - 2) = 0
        Dim Esb2 As CG.EncodeStringByte
        CG.Fcn_CodificaCabLee(0, Esb2, Danada, Leida)
        Assert.True(Esb2.ErrorFcn)
        Assert.False(Leida.CabeceraValida)
    End Sub

    <Fact>
    Public Sub Gzip_IdaYVuelta()
        ' Text goes in and Comp.Bytes comes out. Then Bytes go in and Desc.Texto comes out, with
        ' the other input passed as Nothing each way.
        Dim Comp = CG.Fcn_CompressString(0, "Texto repetido repetido repetido", Nothing)
        Assert.False(Comp.ErrorFcn)
        Dim Desc = CG.Fcn_DecompressString(0, Nothing, Comp.Bytes)
        Assert.Equal("Texto repetido repetido repetido", Desc.Texto)
    End Sub

    <Fact>
    Public Sub Ofuscacion_IdaYVuelta_EnBytes()
        For Each Largo In {6, 7}
            Dim Orig() As Byte = Enumerable.Range(1, Largo).Select(Function(i) CByte(i)).ToArray()
            Dim Ofu = CG.Fcn_OfuscaObfuscate(0, Nothing, Orig)
            Assert.NotEqual(Orig, Ofu.Bytes)
            Assert.Equal(Orig, CG.Fcn_DesOfuscaObfuscate(0, Nothing, Ofu.Bytes).Bytes)
        Next
    End Sub

    <Fact>
    Public Sub TripleDES_ConContrasena_IdaYVuelta_YContrasenaErronea()
        Dim Esb As CG.EncodeStringByte
        ' Decryption uses a second Cls_Encriptar built from the same password, so the key must
        ' come from the password alone and not from the encrypting instance.
        Dim Cifra As New Cls_Encriptar(0, Esb, "clave-de-prueba")
        ' Nine bytes is not a multiple of TripleDES's 8-byte block, so padding must be added and
        ' then removed for the decrypted result to be exactly the nine bytes again.
        Cifra.Fcn_EncTDes_Encrypt(0, Esb, New Byte() {1, 2, 3, 4, 5, 6, 7, 8, 9})
        Assert.False(Esb.ErrorFcn)
        Dim Cifrado() As Byte = Esb.Bytes

        Dim Esb2 As CG.EncodeStringByte
        Dim Descifra As New Cls_Encriptar(0, Esb2, "clave-de-prueba")
        Descifra.Fcn_EncTDes_Decrypt(0, Esb2, Cifrado)
        Assert.Equal(New Byte() {1, 2, 3, 4, 5, 6, 7, 8, 9}, Esb2.Bytes)

        Dim Esb3 As CG.EncodeStringByte
        ' A different password must make decryption report ErrorFcn instead of handing back bytes.
        Dim Otra As New Cls_Encriptar(0, Esb3, "otra")
        Otra.Fcn_EncTDes_Decrypt(0, Esb3, Cifrado)
        Assert.True(Esb3.ErrorFcn)

        ' La cadena cifrada con Fcn_EncriptarSt vuelve con Fcn_DesencriptarSt
        Assert.Equal("cadena de prueba", CG.Fcn_DesencriptarSt(CG.Fcn_EncriptarSt("cadena de prueba")))
    End Sub

    <Fact>
    Public Sub Admin_ContrasenaErronea_Rechazada()
        ' The controls are created without a form. A wrong password makes Fcn_Admin return False
        ' and leaves the PictureBox hidden.
        Dim Lbl As New Label, Txt As New TextBox With {.Text = "adivina"}, Btn As New Button, Pic As New PictureBox
        Assert.False(Mdl_General.Fcn_Admin(Lbl, Txt, Btn, Pic))
        Assert.False(Pic.Visible)
    End Sub

    <Fact>
    Public Sub ArchivoComprimido_EnCarpetaNueva_YDescomprimido()
        ' A GUID-named temp folder keeps runs apart. It is deleted at the end of the test, but
        ' that step is skipped if an assertion throws first.
        Dim Base As String = Path.Combine(Path.GetTempPath(), "cod_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Base)
        Dim Origen As String = Path.Combine(Base, "a.txt")
        File.WriteAllText(Origen, "contenido del archivo")
        ' The folder "nueva" does not exist yet, so Fcn_CompressFileStream has to create it before
        ' writing. The second argument is 1 for this .gz file and 2 for the .zip below.
        Dim Comprimido As String = Path.Combine(Base, "nueva", "a.txt.gz")
        Dim Err As String = Nothing
        Assert.True(CG.Fcn_CompressFileStream(0, 1, 0, Err, Origen, Comprimido))
        Assert.True(File.Exists(Comprimido))
        Dim Vuelta As String = Path.Combine(Base, "b.txt")
        Assert.True(CG.Fcn_DecompressFileStream(0, 1, 0, Err, Comprimido, Vuelta))
        Assert.Equal("contenido del archivo", File.ReadAllText(Vuelta))

        ' Zip con una carpeta y un archivo en una subcarpeta que aún no existe
        Dim Zip As String = Path.Combine(Base, "c.zip")
        Using Z = ZipFile.Open(Zip, ZipArchiveMode.Create)
            ' A zip entry name ending in "/" is a directory entry, so extraction must create the
            ' empty folder. "sub/a.txt" has no entry for "sub", so extraction must also create
            ' missing parent folders.
            Z.CreateEntry("vacia/")
            Using W As New StreamWriter(Z.CreateEntry("sub/a.txt").Open())
                W.Write("uno")
            End Using
        End Using
        Dim Destino As String = Path.Combine(Base, "zip")
        ' Err is filled by the call and passed as the assertion message, so a failure shows the
        ' library's own error text.
        Assert.True(CG.Fcn_DecompressFileStream(0, 2, 0, Err, Zip, Destino), Err)
        Assert.True(Directory.Exists(Path.Combine(Destino, "vacia")))
        Assert.Equal("uno", File.ReadAllText(Path.Combine(Destino, "sub", "a.txt")))
        ' Un archivo que no se puede extraer (hay una carpeta con su nombre) hace fallar la descompresión
        Dim Ocupado As String = Path.Combine(Base, "ocupado")
        ' A directory sits where the file sub/a.txt must be written, so extracting that entry
        ' fails. The call returns False, and Err names the entry by its zip name with a forward
        ' slash.
        Directory.CreateDirectory(Path.Combine(Ocupado, "sub", "a.txt"))
        Assert.False(CG.Fcn_DecompressFileStream(0, 2, 0, Err, Zip, Ocupado))
        Assert.Contains("sub/a.txt", Err)
        Directory.Delete(Base, True)
    End Sub

    <Fact>
    Public Sub Cadenas_CompararExtraerConcatenarYConvertir()
        ' Arreglos enteros (largo 0): iguales solo con el mismo contenido
        Assert.False(Mdl_Cadenas.Fcn_CompareByteArrays(New Byte() {1, 2, 3}, 0, New Byte() {1, 2, 4}, 0, 0))
        Assert.True(Mdl_Cadenas.Fcn_CompareByteArrays(New Byte() {1, 2, 3}, 0, New Byte() {1, 2, 3}, 0, 0))
        ' Un tramo por largo, otro hasta el segundo separador y otro que llega al final sin alcanzarlo
        Dim Datos() As Byte = Text.Encoding.ASCII.GetBytes("ab,cd,ef")
        Assert.Equal(Text.Encoding.ASCII.GetBytes("cd"), Mdl_Cadenas.Fcn_ExtractByteArray(Datos, 2, 3, ","c, 0))
        Assert.Equal(Text.Encoding.ASCII.GetBytes("ab,cd"), Mdl_Cadenas.Fcn_ExtractByteArray(Datos, 0, 0, ","c, 2))
        Assert.Equal(Text.Encoding.ASCII.GetBytes("cd,ef"), Mdl_Cadenas.Fcn_ExtractByteArray(Datos, 0, 3, ","c, 5))
        ' La fila con el índice de imagen lleva un solo separador tras él
        Dim Item As New ListViewItem("a") With {.ImageIndex = 2}
        Item.SubItems.Add("b")
        Assert.Equal("2|a|b", Mdl_Cadenas.Fcn_RecConcatGrbListView(0, "|"c, Item, 0, 1, 1))
        ' 200 fits a Byte but not an SByte. The conversion keeps the bit pattern, 200 - 256 = -56,
        ' instead of overflowing.
        Assert.Equal(CSByte(-56), Mdl_Cadenas.Fcn_ConvertBytetoSByte(200))
        ' El código de idioma sigue a su valor de Idiomas
        Assert.Equal({"es", "en", "ca"}, {Idiomas.ESP, Idiomas.ENG, Idiomas.CAT}.Select(Function(i) CStr(Mdl_General.Idiomas_Array(7).GetValue(i))).ToArray())
        ' Iniciar vuelve a contar desde cero
        Dim Reloj = Stopwatch.StartNew()
        ' The 200 ms sleep means that without a reset the elapsed time would be at least 200. The
        ' bound of 150 leaves room for a slow run.
        Threading.Thread.Sleep(200)
        Mdl_General.Fcn_Timer(Reloj, TimerFcn.Iniciar)
        Assert.True(Reloj.ElapsedMilliseconds < 150)
    End Sub
End Class
