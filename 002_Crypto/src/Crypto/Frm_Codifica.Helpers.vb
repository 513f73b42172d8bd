Namespace Crypto
Partial Public Class Frm_Codifica

#Region "Combos y paneles"
    ' Cambia el texto de la entrada; la añade cuando el índice pasa del final
    Private Sub SetComboItem(Items As ComboBox.ObjectCollection, Indice As Integer, Texto As String)
        If Indice < Items.Count Then Items(Indice) = Texto Else Items.Add(Texto)
    End Sub
    ' Sin pestañas: 1 trae al frente el panel de origen, 2 el de destino
    Private Sub SelectTab(Pestana As Integer)
        If Pestana = 1 Then Opc_CodOrigenPanel.BringToFront() Else Opc_CodDestinoPanel.BringToFront()
    End Sub
#End Region

#Region "Hilos y controles"
    ' Espera a que acabe el hilo de codificación en curso
    Private Function WaitForEncodingThread(Proceso As Boolean) As Boolean
        Dim Hilo As Threading.Thread = AppContext.AppConfig.PathSettings.HiloCodificacion
        If Hilo IsNot Nothing AndAlso Hilo.IsAlive AndAlso Hilo IsNot Threading.Thread.CurrentThread Then Hilo.Join()
        Return Proceso
    End Function

    ' Aplica la prioridad (0-6) al proceso y al hilo actual
    Private Function ApplyPriority(Idioma As Integer, Modo As Integer, Prioridad As Integer) As Boolean
        If Prioridad < 0 Or Prioridad > 6 Then Return False
        Dim Prio As Integer, Hilo As Threading.ThreadPriority, Proceso As ProcessPriorityClass, Info As String = ""
        PriorityHelpers.PriorityUtilities.ReadPriorities(Idioma, Modo, Prio, Hilo, Proceso, Info)
        Try
            Process.GetCurrentProcess().PriorityClass = Proceso
            Threading.Thread.CurrentThread.Priority = Hilo
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "Animación de proceso (ThReadProcesosIndice.GifAnimado_Procesando)"
    Private WithEvents Tmr_GifProcesando As New Timer With {.Interval = 150}
    Private Img_GifProcesando As ImageList
    Private Pic_GifProcesando As PictureBox

    ' Inicia la animación: las imágenes de la lista pasan por el PictureBox
    Private Sub StartProcessAnimation(Idioma As Integer, Indice As Integer, Pasos As Integer, Inicio As Integer, Buscador As ControlFinder, Valor As Object, Imagen As PictureBox, Lista As ImageList, Anterior As Integer, Espera As Integer)
        If Indice <> ThReadProcesosIndice.GifAnimado_Procesando Then Exit Sub
        Pic_GifProcesando = CType(Buscador.Invoke(Imagen, Valor), PictureBox)
        Img_GifProcesando = Lista
        AppContext.AppConfig.ImagenAnterior = Anterior
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf Tmr_GifProcesando.Start))
        Else
            Tmr_GifProcesando.Start()
        End If
        Pic_GifProcesando.Visible = True
    End Sub

    Private Sub Tmr_GifProcesando_Tick(sender As Object, e As EventArgs) Handles Tmr_GifProcesando.Tick
        If Img_GifProcesando Is Nothing OrElse Img_GifProcesando.Images.Count = 0 Then Exit Sub
        AppContext.AppConfig.ImagenAnterior = (AppContext.AppConfig.ImagenAnterior + 1) Mod Img_GifProcesando.Images.Count
        Pic_GifProcesando.Image = Img_GifProcesando.Images(AppContext.AppConfig.ImagenAnterior)
    End Sub

    ' Detiene el proceso indicado (1: la animación) y oculta su imagen
    Private Sub StopProcessAnimation(Indice As Integer)
        If Indice <> ThReadProcesosIndice.GifAnimado_Procesando Then Exit Sub
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Integer)(AddressOf StopProcessAnimation), Indice)
            Exit Sub
        End If
        Tmr_GifProcesando.Stop()
        If Pic_GifProcesando IsNot Nothing Then Pic_GifProcesando.Visible = False
    End Sub

    ' Número de pasos del trabajo en el registro del proceso
    Private Sub Fcn_PasosProgreso(Pasos As Integer)
        Dim Mensaje As String = "Pasos del proceso: " & Pasos
        If AppContext.AppConfig.ModeHolder.Idioma = 1 Then Mensaje = "Process steps: " & Pasos
        Mdl_General.Fcn_Mensajes(Mensaje, "", 4, Nothing, _encode.MensajesObj, Nothing)
    End Sub
#End Region

#Region "Arranque"
    ' El idioma es el índice del combo de idioma: ModeHolder lo guarda bajo todos sus nombres, no hay
    ' más estado que derivar
    Private Sub InitializeLanguage()
    End Sub

    ' Opciones guardadas
    Private Sub InitializeOptions()
        CargarConfiguracion()
    End Sub

    ' Carpeta de los archivos del programa (opciones, licencia), creada si falta
    Private Sub CreateProgramFolder()
        Dim Mensaje As String = ""
        Document.Io.DocumentFileHelper.EnsureFolder(AppContext.AppConfig.ModeHolder.Idioma, 1, 0, Mensaje, AppContext.AppConfig.PathSettings.RutaBase, Nothing, Nothing, _encode.ErrorMensajesObj)
    End Sub

    ' Sin trabajo en curso al empezar: la animación parada y su imagen oculta
    Private Sub RunPrimaryStartup()
        ResetSession()
    End Sub

    ' Estado de la licencia (prueba o registrada) en la línea de estado
    Private Sub ShowLicenseState()
        AppState.LicenseModule.ShowLicenseMessage(AppContext.AppConfig.ModeHolder.Idioma, GetOpcCodOrigenStatusLabel(Me), Nothing)
    End Sub

    ' Lo que no depende del idioma: los contadores de bytes de origen y destino
    Private Sub ApplyCommonLayout()
        UpdateCharacterCount(OrigenBytesVLabel, OrigenRichTextBox, CInt(IIf(Cbo_InfoOri.SelectedIndex = 1, 1, 0)))
        UpdateCharacterCount(Lbl_DestinoBytesV, Txt_Destino, CInt(IIf(Cbo_InfoDes.SelectedIndex = 1, 1, 0)))
    End Sub
#End Region

End Class
End Namespace
