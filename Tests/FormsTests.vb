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
            Assert.False(Acerca.Visible)
            Assert.False(Acerca.IsDisposed)
        Finally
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
        Mens.Frm_MensajesLimpiarButton.PerformClick()
        Assert.Equal("", Mens.Opc_DetExRichTextBox.Text)
        Mens.Close()
        Assert.False(Mens.IsDisposed)
        Mens.Frm_MensajesCerrarButton.PerformClick()
        Assert.False(Mens.Visible)
    End Sub

    <Fact>
    Public Sub Archivo_TextoGuardado_SeLeeConLaCargaDelPrograma()
        Dim Ruta = Path.Combine(Path.GetTempPath(), "frm_" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Assert.False(DFH.ApplyOptionValues(0, Ruta, Nothing, "Texto guardado").ErrorFcn)
            Using Caja As New RichTextBox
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
            Assert.False(DFH.ApplyOptionValues(0, Ruta, New Byte() {0, 1, 254, 255}, Nothing).ErrorFcn)
            Dim Leidos() As Byte = Nothing
            Assert.False(DFH.ReadFileBytes(0, Ruta, Leidos).ErrorFcn)
            Assert.Equal(New Byte() {0, 1, 254, 255}, Leidos)
        Finally
            File.Delete(Ruta)
        End Try
    End Sub

    <Fact>
    Public Sub Archivo_GuardadoNumerado_EsUnArchivoQueSeEscribe()
        Dim Carpeta = Path.Combine(Path.GetTempPath(), "frm_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim Ruta As String = "", Nombre As String = "", Mensaje As String = ""
        Try
            Assert.True(DFH.SaveReportWithRetry(0, 1, 0, Mensaje, Carpeta, "Rep", ".", "txt", "0000", Ruta, Nombre))
            Assert.EndsWith("Rep0001.txt", Ruta)
            Assert.False(Directory.Exists(Ruta))
            File.WriteAllText(Ruta, "informe")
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
            Assert.Contains(Ruta, R.ErrorMensaje)
        End Using
    End Sub

    <Fact>
    Public Sub Popup_MuestraTituloYTexto_YSeCierraPorSuZonaDeCierre()
        AppContext.AppConfig.PathSettings.MainFormType = GetType(Crypto.Frm_AcercaDe)
        Dim Forma As Crypto.Cls_PopupForm = Nothing
        Dim Imagen As Bitmap = Nothing
        Dim Vigia As New Thread(
            Sub()
                Dim Limite = Now.AddSeconds(5)
                Do While Now < Limite AndAlso (Forma Is Nothing OrElse Not Forma.Visible OrElse Not Forma.IsHandleCreated)
                    Thread.Sleep(100)
                    Forma = Application.OpenForms.OfType(Of Crypto.Cls_PopupForm)().FirstOrDefault()
                Loop
                If Forma Is Nothing Then Return
                Forma.Invoke(Sub()
                                 Imagen = New Bitmap(Forma.Width, Forma.Height)
                                 Forma.DrawToBitmap(Imagen, New Rectangle(Point.Empty, Forma.Size))
                                 ' Clic en el aspa de la esquina superior derecha
                                 Dim Clic As New MouseEventArgs(MouseButtons.Left, 1, Forma.ClientSize.Width - 10, 9, 0)
                                 For Each Metodo In {"OnMouseDown", "OnMouseUp"}
                                     GetType(Control).GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forma, {Clic})
                                 Next
                             End Sub)
            End Sub)
        Vigia.Start()

        ' Plantilla 3: título en DimGray y contenido en SlateGray sobre blanco; espera de 3000 ms.
        ' El popup lleva su propio bucle de mensajes, en su propio hilo.
        Dim Reloj = Stopwatch.StartNew()
        Dim Hilo As New Thread(Sub()
                                   Dim Popup As New Crypto.Cls_Popup(3, "", "Aviso", "Titulo del aviso", "Contenido del aviso", "")
                               End Sub)
        Hilo.Start()
        Assert.True(Hilo.Join(20000))
        Reloj.Stop()
        Vigia.Join()

        Assert.NotNull(Imagen)
        Dim Colores = From x In Enumerable.Range(0, Imagen.Width), y In Enumerable.Range(0, Imagen.Height) Select Imagen.GetPixel(x, y).ToArgb()
        Assert.Contains(Color.DimGray.ToArgb(), Colores)
        Assert.Contains(Color.SlateGray.ToArgb(), Colores)
        ' Cerrado por el clic, antes de que acabe su espera
        Assert.True(Reloj.ElapsedMilliseconds < 3000, Reloj.ElapsedMilliseconds.ToString())
        Assert.False(Forma.Visible)
    End Sub

End Class
