Imports System.Drawing
Imports System.Reflection
Imports System.Threading
Imports DFH = Document.Io.DocumentFileHelper

' Ventanas auxiliares (Acerca de, mensajes, popup) y el guardado y carga de archivos del programa
Public Class FormsTests

    <Fact>
    Public Sub AcercaDe_SeAbreDesdeAyuda_ConLosTextosConfigurados_YAlCerrarSeOculta()
        Dim Ventana As New Crypto.Frm_Codifica
        Try
            ' LoadForm is private, so reflection runs the form's setup without showing the window.
            GetType(Crypto.Frm_Codifica).GetMethod("LoadForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Ventana, Nothing)
            Ventana.MenuAyudaAcercaDeToolStripMenuItem.PerformClick()
            Dim Acerca = Ventana.Frm_AcercaDe
            Assert.True(Acerca.Visible)
            Assert.NotEqual("", AppContext.AppConfig.TextoPrograma)
            Assert.Equal(AppContext.AppConfig.TextoPrograma, Acerca.Opc_AcercaDeProgramaDefLabel.Text)
            Assert.Equal(AppContext.AppConfig.TextoVersion, Acerca.Opc_AcercaDeVersionDefLabel.Text)
            Assert.Equal(AppContext.AppConfig.TextoCopyright, Acerca.Opc_AcercaDeCopyLabel.Text)
            Assert.Equal({"2.1.0.0", "Copyright © 2015"}, {Acerca.Opc_AcercaDeVersionDefLabel.Text, Acerca.Opc_AcercaDeCopyLabel.Text})
            Acerca.Close()
            ' Close hides the About form instead of disposing it, so the same instance can be
            ' shown again.
            Assert.False(Acerca.Visible)
            Assert.False(Acerca.IsDisposed)
            ' A close caused by Windows shutting down is not cancelled.
            Assert.False(CierreCancelado(Acerca, CloseReason.WindowsShutDown))
        Finally
            ' ExitConfirmed is True only while the main window closes and is then set back to
            ' False, so the flag does not carry into other tests.
            AppContext.AppConfig.PathSettings.ExitConfirmed = True
            Ventana.Close()
            AppContext.AppConfig.PathSettings.ExitConfirmed = False
        End Try
    End Sub

    <Fact>
    Public Sub Mensajes_SeAbre_YSusBotonesLimpianYOcultan()
        Dim Mens As New Crypto.Frm_Mens
        Mens.Show()
        Mens.Opc_DetExRichTextBox.Text = "detalle"
        ' The clear button must empty the detail box.
        Mens.Frm_MensajesLimpiarButton.PerformClick()
        Assert.Equal("", Mens.Opc_DetExRichTextBox.Text)
        Mens.Close()
        ' As with About, Close hides the messages window and keeps it alive.
        Assert.False(Mens.IsDisposed)
        Mens.Frm_MensajesCerrarButton.PerformClick()
        Assert.False(Mens.Visible)
        ' Al salir la aplicación el cierre sigue adelante
        Assert.False(CierreCancelado(Mens, CloseReason.ApplicationExitCall))
    End Sub

    ''' <summary>
    ''' Calls the protected OnFormClosing through reflection with Cancel set to False, and returns
    ''' whether the form's handler set Cancel. This tests the close decision without actually
    ''' closing the form.
    ''' </summary>
    Private Shared Function CierreCancelado(Forma As Form, Motivo As CloseReason) As Boolean
        Dim Cierre As New FormClosingEventArgs(Motivo, False)
        GetType(Form).GetMethod("OnFormClosing", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Forma, {Cierre})
        Return Cierre.Cancel
    End Function

    <Fact>
    Public Sub Informe_TextoRtfConSaltoDeLinea_ConservaSuFormato()
        Using Caja As New RichTextBox
            Dim Opc As Crypto.Mdl_General.Opc_Funciones
            ' The assertions require the string to be taken as RTF: the markup disappears and the
            ' first character is bold.
            Assert.True(FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(0, Caja, "{\rtf1\ansi {\b negrita} normal}", Nothing, False, True, True, False, Opc))
            ' StartsWith leaves room for text after the report, such as a line end.
            Assert.StartsWith("negrita normal", Caja.Text)
            Caja.Select(0, 1)
            Assert.True(Caja.SelectionFont.Bold)
        End Using
    End Sub

    <Fact>
    Public Sub Cadenas_DelPrograma_CompararExtraerConcatenarYConvertir()
        ' Arrays that differ only in their last byte compare unequal.
        Assert.False(Crypto.Mdl_Cadenas.Fcn_CompareByteArrays(New Byte() {1, 2, 3}, 0, New Byte() {1, 2, 4}, 0, 0))
        Assert.True(Crypto.Mdl_Cadenas.Fcn_CompareByteArrays(New Byte() {1, 2, 3}, 0, New Byte() {1, 2, 3}, 0, 0))
        Dim Datos() As Byte = System.Text.Encoding.ASCII.GetBytes("ab,cd,ef")
        ' The same data "ab,cd,ef" gives "cd", "ab,cd" or "cd,ef" depending on the arguments, all
        ' found around the ',' separator.
        Assert.Equal(System.Text.Encoding.ASCII.GetBytes("cd"), Crypto.Mdl_Cadenas.Fcn_ExtractByteArray(Datos, 2, 3, ","c, 0))
        Assert.Equal(System.Text.Encoding.ASCII.GetBytes("ab,cd"), Crypto.Mdl_Cadenas.Fcn_ExtractByteArray(Datos, 0, 0, ","c, 2))
        Assert.Equal(System.Text.Encoding.ASCII.GetBytes("cd,ef"), Crypto.Mdl_Cadenas.Fcn_ExtractByteArray(Datos, 0, 3, ","c, 5))
        Dim Item As New ListViewItem("a") With {.ImageIndex = 2}
        Item.SubItems.Add("b")
        ' The record joins the ImageIndex, the item text and its subitems with the given
        ' separator.
        Assert.Equal("2|a|b", Crypto.Mdl_Cadenas.Fcn_RecConcatGrbListView(0, "|"c, Item, 0, 1, 1))
        ' Los números de cada byte quedan separados
        Assert.Equal("1;20;255;", Crypto.Mdl_Cadenas.Fcn_ArrayBytesToCommaString(New Byte() {1, 20, 255}))
        ' Unlike the ';' form above, this one uses dots with no trailing separator.
        Assert.Equal("1.20.255", Crypto.Mdl_Cadenas.Fcn_ArrayByteToDecimalToString(New Byte() {1, 20, 255}))
        ' 200 read as a signed byte is 200 - 256 = -56.
        Assert.Equal(CSByte(-56), Crypto.Mdl_Cadenas.Fcn_ConvertBytetoSByte(200))
        ' El modo 1 del temporizador vuelve a contar desde cero
        Dim Reloj = Stopwatch.StartNew()
        Thread.Sleep(200)
        Crypto.Mdl_General.Fcn_Timer(Reloj, 1)
        ' After a 200 ms sleep, an elapsed time under 150 ms proves that mode 1 restarted the
        ' watch.
        Assert.True(Reloj.ElapsedMilliseconds < 150)
    End Sub

    <Fact>
    Public Sub Archivo_TextoGuardado_SeLeeConLaCargaDelPrograma()
        Dim Ruta = Path.Combine(Path.GetTempPath(), "frm_" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            ' Passing Nothing for the bytes and a string writes the text; the byte test below does
            ' the reverse.
            Assert.False(DFH.WriteFileContent(0, Ruta, Nothing, "Texto guardado").ErrorFcn)
            Using Caja As New RichTextBox
                ' The ".txt" file must load back as exactly the saved text.
                Assert.False(DFH.LoadDocumentByExtension(0, Caja, Ruta).ErrorFcn)
                Assert.Equal("Texto guardado", Caja.Text)
            End Using
        Finally
            File.Delete(Ruta)
        End Try
    End Sub

    <Fact>
    Public Sub Archivo_BytesGuardados_SeLeenConLaLecturaDelPrograma()
        Dim Ruta = Path.Combine(Path.GetTempPath(), "frm_" & Guid.NewGuid().ToString("N") & ".bin")
        Try
            Assert.False(DFH.WriteFileContent(0, Ruta, New Byte() {0, 1, 254, 255}, Nothing).ErrorFcn)
            Dim Leidos() As Byte = Nothing
            Assert.False(DFH.ReadFileBytes(0, Ruta, Leidos).ErrorFcn)
            Assert.Equal(New Byte() {0, 1, 254, 255}, Leidos)
        Finally
            File.Delete(Ruta)
        End Try
    End Sub

    <Fact>
    Public Sub Archivo_GuardadoNumerado_EsUnArchivoQueSeEscribe()
        ' The test never creates this folder, so writing the file below only succeeds if
        ' GetFreeNumberedFile creates it.
        Dim Carpeta = Path.Combine(Path.GetTempPath(), "frm_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim Ruta As String = "", Nombre As String = "", Mensaje As String = ""
        Try
            ' In the empty folder with the mask "0000", the first free number is 1, which gives
            ' Rep0001.txt.
            Assert.True(DFH.GetFreeNumberedFile(0, 1, 0, Mensaje, Carpeta, "Rep", ".", "txt", "0000", Ruta, Nombre))
            Assert.EndsWith("Rep0001.txt", Ruta)
            ' The returned path has to be a file name, not a directory.
            Assert.False(Directory.Exists(Ruta))
            File.WriteAllText(Ruta, "informe")
            ' La ruta compuesta sin reemplazos: la carpeta y el nombre del archivo
            Assert.Equal("D:\salida\informe.txt", DFH.ComposeFilePath("C:\datos\informe.txt", "D:\salida"))
        Finally
            Directory.Delete(Carpeta, True)
        End Try
    End Sub

    <Fact>
    Public Sub Archivo_CargaDeUnArchivoQueNoExiste_DevuelveError()
        Dim Ruta = Path.Combine(Path.GetTempPath(), "frm_" & Guid.NewGuid().ToString("N") & ".txt")
        Using Caja As New RichTextBox
            Dim R = DFH.LoadDocumentByExtension(0, Caja, Ruta)
            Assert.True(R.ErrorFcn)
            ' The error message must name the missing path.
            Assert.Contains(Ruta, R.ErrorMensaje)
        End Using
    End Sub

    ' Muestra un popup en su propio hilo, con su propio bucle de mensajes. Cuando está a la vista lo
    ' dibuja y hace clic en el aspa de su esquina superior derecha. Devuelve los ms que estuvo abierto.
    Private Shared Function PopupCerradoConClic(Crear As Func(Of Crypto.Cls_Popup), ByRef Popup As Crypto.Cls_Popup, ByRef Forma As Crypto.Cls_PopupForm, ByRef Imagen As Bitmap) As Long
        Dim F As Crypto.Cls_PopupForm = Nothing, I As Bitmap = Nothing, P As Crypto.Cls_Popup = Nothing, Fallo As Exception = Nothing
        Dim Vigia As New Thread(
            Sub()
                Dim Limite = Now.AddSeconds(5)
                ' Polls every 100 ms for up to 5 s until a popup form exists, is visible and has a
                ' handle; Invoke needs that handle.
                Do While Now < Limite AndAlso (F Is Nothing OrElse Not F.Visible OrElse Not F.IsHandleCreated)
                    Thread.Sleep(100)
                    F = Application.OpenForms.OfType(Of Crypto.Cls_PopupForm)().FirstOrDefault()
                Loop
                ' If no popup appeared, nothing is drawn or clicked and Imagen stays Nothing,
                ' which the caller's NotNull catches.
                If F Is Nothing Then Return
                ' The form lives on the creating thread, so drawing and clicking are marshalled
                ' there through Invoke.
                F.Invoke(Sub()
                             I = New Bitmap(F.Width, F.Height)
                             F.DrawToBitmap(I, New Rectangle(Point.Empty, F.Size))
                             ' The click point is 10 px from the right edge of the client area and
                             ' 9 px from the top, where the close cross is.
                             Dim Clic As New MouseEventArgs(MouseButtons.Left, 1, F.ClientSize.Width - 10, 9, 0)
                             For Each Metodo In {"OnMouseDown", "OnMouseUp"}
                                 GetType(Control).GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Clic})
                             Next
                         End Sub)
            End Sub)
        Vigia.Start()
        Dim Reloj = Stopwatch.StartNew()
        Dim Hilo As New Thread(Sub()
                                   Try
                                       ' Hilo ends only when Crear returns, so the stopwatch
                                       ' measures how long the popup constructor kept it open.
                                       P = Crear()
                                   Catch ex As Exception
                                       ' An exception on another thread would not fail the test,
                                       ' so it is stored and asserted on the test thread.
                                       Fallo = ex
                                   End Try
                               End Sub)
        Hilo.Start()
        ' The test fails if the popup has not returned within 20 s.
        Assert.True(Hilo.Join(20000))
        Reloj.Stop()
        Vigia.Join()
        Assert.Null(Fallo)
        Popup = P : Forma = F : Imagen = I
        Return Reloj.ElapsedMilliseconds
    End Function

    <Fact>
    Public Sub Popup_MuestraTituloYTexto_YSeCierraPorSuZonaDeCierre()
        AppContext.AppConfig.PathSettings.MainFormType = GetType(Crypto.Frm_AcercaDe)
        Dim Popup As Crypto.Cls_Popup = Nothing, Forma As Crypto.Cls_PopupForm = Nothing, Imagen As Bitmap = Nothing

        ' Plantilla 3: título en DimGray y contenido en SlateGray sobre blanco; espera de 3000 ms.
        Dim Abierto = PopupCerradoConClic(Function() New Crypto.Cls_Popup(3, "", "Aviso", "Titulo del aviso", "Contenido del aviso", ""), Popup, Forma, Imagen)
        Assert.NotNull(Imagen)
        ' Collects the ARGB value of every pixel, so the test can check that both template colours
        ' were drawn.
        Dim Colores = From x In Enumerable.Range(0, Imagen.Width), y In Enumerable.Range(0, Imagen.Height) Select Imagen.GetPixel(x, y).ToArgb()
        Assert.Contains(Color.DimGray.ToArgb(), Colores)
        Assert.Contains(Color.SlateGray.ToArgb(), Colores)
        ' Cerrado por el clic, antes de que acabe su espera
        Assert.True(Abierto < 3000, Abierto.ToString())
        ' The click must also leave the form hidden.
        Assert.False(Forma.Visible)

        ' Plantilla 1 sin sonido: el icono que no está entre los recursos se lee de la carpeta dada
        Dim Carpeta = Path.Combine(Path.GetTempPath(), "pop_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Carpeta)
        Try
            Using Icono As New Bitmap(4, 4)
                ' Writes a 4×4 PNG under the icon name that template 1 reads from the folder.
                Icono.Save(Carpeta & "t7envelope.png", Imaging.ImageFormat.Png)
            End Using
            PopupCerradoConClic(Function() New Crypto.Cls_Popup(1, Carpeta, "Aviso", "Titulo", "Contenido", Nothing), Popup, Forma, Imagen)
            ' A non-null Image shows the icon was loaded from the given folder.
            Assert.NotNull(Popup.Image)
        Finally
            ' The Finally removes the folder even when an assertion fails.
            Directory.Delete(Carpeta, True)
        End Try
    End Sub

End Class
