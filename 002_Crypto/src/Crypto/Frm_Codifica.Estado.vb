' Stops a running encode or decode session and keeps the form's status in step, and prepares the
' form's inputs before a run. Fcn_Detener hands off to a worker thread, which may wait for the
' encoding process and then moves back onto the form's thread. There the stop message is reported,
' the processing animation started by LoadImageList is stopped, EnEjecucion is cleared and
' Fcn_Estado refreshes the status button. LoadOptions turns the origin box content into
' _encode.OrigenBytes, and the source file button fills _encode's file fields and the source and
' destination boxes. Controls are reached through getter functions and ControlHost.Invoke, with
' property and method names looked up by resource number and used through CallByName.
Imports System.Windows.Forms
Imports Cls_Codificacion.Cls_Codificar_General

Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

    Public Sub Fcn_Detener(ByVal Modo As Integer)

        ' Returns at once; the stop work starts on a new thread, so the caller is not blocked while
        ' it waits for the running process, and goes on in the form's thread.
        Call New System.Threading.Thread(AddressOf Fcn_Detener_Ini).Start(Modo)

    End Sub

    ''' <summary>
    ''' Modo 1 reports a stop message and may wait for the process; every other value only resets
    ''' the session and status.
    ''' </summary>
    Public Sub Fcn_Detener_Ini(ByVal Modo As Integer)

        ' The wait stays on this thread; the report, status and cursor are the form's, so the rest
        ' runs on the form's thread.
        If Me.InvokeRequired Then
            ' Only Modo 1 waits, and only when ModoEspera is set; this wait runs on the worker
            ' thread before control moves back to the form.
            If Modo = 1 AndAlso AppContext.AppConfig.ModoEspera Then WaitForEncodingThread(AppContext.AppConfig.PathSettings.Proceso)
            Try
                ' Invoke re-enters this method on the form's thread, where InvokeRequired is
                ' False, so the body below runs there; if the form was disposed in the meantime
                ' the call is dropped.
                Me.Invoke(New Action(Of Integer)(AddressOf Fcn_Detener_Ini), Modo)
            Catch exObj As System.ObjectDisposedException
            End Try
            ' Without this exit the worker thread would go on to touch the form's controls itself.
            Exit Sub
        End If

        Try

            If Modo = 1 Then

                ' Idioma 1 picks the second resource text and any other value keeps the first;
                ' every message below follows the same pattern.
                Dim _ini_det_msg As String = StringResources.StringLookup.GetString(40222)

                If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                    _ini_det_msg = StringResources.StringLookup.GetString(40246)
                End If

                FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _
                              _encode.MensajesObj, _
                              _ini_det_msg, _
                              Nothing, _
                              True, True, False, False, _
                              _formOptions)

                ' This wait runs on the form's thread, so the form does not repaint until it
                ' returns.
                If AppContext.AppConfig.ModoEspera Then
                    WaitForEncodingThread(AppContext.AppConfig.PathSettings.Proceso)
                End If

                ' Fcn_Estado must come after EnEjecucion is cleared, because it reads that flag to
                ' choose the idle text.
                ResetSession()

                AppContext.AppConfig.PathSettings.EnEjecucion = False

                Fcn_Estado()

                Me.Cursor = Cursors.Default
                ' Lets pending messages run so the cursor and status change show at once.
                Application.DoEvents()

            Else

                ResetSession()

                AppContext.AppConfig.PathSettings.EnEjecucion = False

                Fcn_Estado()

                Me.Cursor = Cursors.Default
                Application.DoEvents()

            End If


        Catch exThread As System.Threading.ThreadAbortException

        Catch exSck As System.Net.Sockets.SocketException

        Catch exObj As System.ObjectDisposedException

        Catch exNull As System.NullReferenceException

        Catch ex As Exception
            ' The exceptions caught above are swallowed silently; any other one is reported in the
            ' message box, and Finally still restores the cursor despite Exit Sub.
            Dim _ini_det_msg As String = StringResources.StringLookup.GetString(40272)

            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                _ini_det_msg = StringResources.StringLookup.GetString(40348)
            End If

            FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _
                             _encode.MensajesObj, _
                             _ini_det_msg, _
                             Nothing, _
                             True, True, False, False, _
                             _formOptions)

            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
            Application.DoEvents()

        End Try

    End Sub

    ''' <summary>
    ''' Sets the property named by resource 30062 on the status button to a running or idle text,
    ''' chosen by EnEjecucion and the language.
    ''' </summary>
    Public Sub Fcn_Estado()

        Dim _estado_conv_ As String = Nothing

        If AppContext.AppConfig.PathSettings.EnEjecucion Then

            _estado_conv_ = StringResources.StringLookup.GetString(40432)

            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                _estado_conv_ = StringResources.StringLookup.GetString(40446)
            End If

        Else

            _estado_conv_ = StringResources.StringLookup.GetString(31726)

            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                _estado_conv_ = StringResources.StringLookup.GetString(40418)
            End If

        End If

        ' The value is assigned by name with CallType.Let, so a wrong property name fails only at
        ' run time.
        CallByName(ControlHost.Invoke(GetCodEstadoButton(Me), Nothing), _
                   StringResources.StringLookup.GetString(30062), _
                   CallType.Let, _
                   _estado_conv_)

    End Sub

    ''' <summary>
    ''' Uses the second image list when Idioma is 1 and starts the animation in the
    ''' GifAnimado_Procesando slot, which is the same slot ResetSession stops.
    ''' </summary>
    Private Sub LoadImageList()

        Dim _icono As ImageList

        _icono = GetImageListGifProcesando(Me)

        If AppContext.AppConfig.ModeHolder.Idioma = 1 Then

            _icono = GetImageListGifProcesandoEng(Me)

        End If

        Call StartProcessAnimation(AppContext.AppConfig.ModeHolder.Idioma, _
                         ThReadProcesosIndice.GifAnimado_Procesando, _
                         2, _
                         1, _
                         New ControlFinder(AddressOf Fcn_ThRControl), _
                         Nothing, _
                         GetPictureBoxGifProcesando(Me), _
                         _icono, _
                         AppContext.AppConfig.ImagenAnterior, _
                         3)

    End Sub

    ''' <summary>
    ''' A failure to stop the animation is reported but not rethrown, so the stop sequence in
    ''' Fcn_Detener_Ini goes on.
    ''' </summary>
    Private Sub ResetSession()

        Try

            Call StopProcessAnimation(ThReadProcesosIndice.GifAnimado_Procesando)

        Catch ex As Exception

            Dim _det_aux_msg As String = StringResources.StringLookup.GetString(40458)

            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                _det_aux_msg = StringResources.StringLookup.GetString(40562)
            End If

            FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _
                             _encode.MensajesObj, _
                             _det_aux_msg, _
                             Nothing, _
                             True, True, False, False, _
                             _formOptions)

        End Try

    End Sub

    ''' <summary>
    ''' Resets _formOptions and then reads the origin combo box. Its value decides which property of
    ''' the origin box is passed to the Encoding.Default method named by resource 40660 to produce
    ''' _encode.OrigenBytes. If the value is neither InfoOri.Texto nor InfoOri.Formato, OrigenBytes
    ''' keeps its earlier value.
    ''' </summary>
    Private Function LoadOptions() As Mdl_General.Opc_Funciones

        Mdl_General.Fcn_OpcFcnInit(_formOptions)

        Try

            'DESDE ACÁ SE COMPRUEBA DESDE QUÉ FORMATO TOMARÁ LA INFORMACIÓN
            If CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = InfoOri.Texto Then
                _encode.OrigenBytes = CType(CallByName(System.Text.Encoding.Default, _
                                                         StringResources.StringLookup.GetString(40660), _
                                                         CallType.Method, _
                                                         CallByName(ControlHost.Invoke(GetOrigenRichTextBox(Me), Nothing), StringResources.StringLookup.GetString(30062), CallType.Get)), Byte())
            End If

            ' The combo box is read again here rather than cached; both checks cannot match at
            ' once, so at most one assignment runs.
            If CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = InfoOri.Formato Then
                _encode.OrigenBytes = CType(CallByName(System.Text.Encoding.Default, _
                                                         StringResources.StringLookup.GetString(40660), _
                                                         CallType.Method, _
                                                         CallByName(ControlHost.Invoke(GetOrigenRichTextBox(Me), Nothing), StringResources.StringLookup.GetString(39180), CallType.Get)), Byte())
            End If

            Return _formOptions

        Catch ex As Exception

            ' On failure the error is recorded on _encode and _formOptions, and the same options
            ' object is still returned.
            _encode.ErrorFcn = True ' La función presentó un error!
            _encode.ErrorExcp = ex ' Guarda el error...
            _encode.ErrorCod = 1 ' Detectando el error...
            _encode.ErrorMensaje = StringResources.StringLookup.GetString(40680)

            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                _encode.ErrorMensaje = StringResources.StringLookup.GetString(40784)
            End If

            ' The error is also stored in _formOptions. Callers get the same object on both paths,
            ' so they can tell failure only from its error fields, not from the return value.
            Mdl_General.Fcn_OpcFcnError(AppContext.AppConfig.ModeHolder.Idioma, _
                                        _formOptions, _
                                        _encode.ErrorMensaje, _
                                        ex, _
                                        False, _
                                        True)
            Return _formOptions

        End Try

    End Function

    ''' <summary>
    ''' Event handler that refreshes the license message on the origin status label.
    ''' </summary>
    Private Sub RefreshLabel(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AppState.LicenseModule.ShowLicenseMessage(AppContext.AppConfig.ModeHolder.Idioma, _
                                                  CType(GetOpcCodOrigenStatusLabel(Me), Label), _
                                                  Nothing)

    End Sub

    ''' <summary>
    ''' Lets the user pick one or more source files and derives the destination name from the
    ''' action: encoding appends the suffix from resource 39168, and decoding removes it.
    ''' </summary>
    Private Sub Btn_Archivo_Origen_Click_encode(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim _msg As String
        Dim _filtro As String
        Dim _archivo As String
        Dim _destino As String
        Dim _n_archivos As Integer
        Dim _opc As Mdl_General.Opc_Funciones

        Mdl_General.Fcn_OpcFcnInit(_opc)

        ' Goes on only when the copy is registered or LicenseType is 0; otherwise a message is
        ' written and the file selector is left untouched.
        If Not (AppContext.AppConfig.Registrado Or AppState.LicenseModule.LicenseType = 0) Then

            _msg = StringResources.StringLookup.GetString(40852)

            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                _msg = StringResources.StringLookup.GetString(40928)
            End If

            FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _
                             CType(IIf(_opc.ErrorFcn, _encode.ErrorMensajesObj, _encode.MensajesObj), RichTextBox), _
                             _msg, _
                             Nothing, _
                             True, True, False, False, _
                             _opc)
            Exit Sub

        End If

        _filtro = ""

        ' Only decoding limits the dialog with the filter from resource 41014; every other action
        ' shows all files.
        If CallByName(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = InfoAcc.Decodificar Then
            _filtro = StringResources.StringLookup.GetString(41014)
        End If

        GetFileSelector(Me).DefaultExt = ""
        GetFileSelector(Me).Filter = _filtro
        GetFileSelector(Me).Multiselect = True

        If GetFileSelector(Me).ShowDialog() = DialogResult.OK Then

            ' Opening and closing a reader on the first file checks that it can be read; an
            ' exception here is not caught and skips the selector reset at the end.
            Call New IO.StreamReader(GetFileSelector(Me).FileName).Close()

            _archivo = GetFileSelector(Me).FileNames(0)

            _encode.Archivos_Origen = GetFileSelector(Me).FileNames

            ' UBound plus one gives the count: three selected files have UBound 2 and give 3.
            _n_archivos = UBound(_encode.Archivos_Origen) + 1

            If CallByName(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = InfoAcc.Codificar Then
                ' Replace removes every occurrence of the suffix anywhere in the path, not only at
                ' the end.
                _archivo = Replace(_archivo, StringResources.StringLookup.GetString(39168), "")
            End If

            ' InStr below 1 means the suffix is absent. With suffix S, decoding "b" gives source
            ' "bS" and destination "b", and decoding "aS" keeps the source and gives destination
            ' "a". Encoding "aS" gives source "a" and destination "aS".
            If CallByName(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = InfoAcc.Decodificar And InStr(_archivo, StringResources.StringLookup.GetString(39168)) < 1 Then
                _archivo = _archivo & StringResources.StringLookup.GetString(39168)
            End If

            _encode.Archivo_Origen = _archivo

            _destino = _archivo

            If CallByName(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = InfoAcc.Codificar Then
                _destino = _destino & StringResources.StringLookup.GetString(39168)
            End If

            If CallByName(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = InfoAcc.Decodificar Then
                _destino = Replace(_archivo, StringResources.StringLookup.GetString(39168), "")
            End If

            CallByName(ControlHost.Invoke(GetDestinoArchivoTextBox(Me), Nothing), StringResources.StringLookup.GetString(30062), CallType.Let, _destino)

            ' Sets the origin combo box to value 2 once a file has been chosen.
            CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Let, 2)

            If _n_archivos > 1 Then

                ' With several files the source box shows the resource 41048 text, which is the
                ' same in both languages, and the destination box copies that text instead of a
                ' derived name.
                CallByName(ControlHost.Invoke(GetArchivoTextBox(Me), Nothing), StringResources.StringLookup.GetString(30062), CallType.Let, StringResources.StringLookup.GetString(41048))

                If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                    CallByName(ControlHost.Invoke(GetArchivoTextBox(Me), Nothing), StringResources.StringLookup.GetString(30062), CallType.Let, StringResources.StringLookup.GetString(41048))
                End If

                CallByName(ControlHost.Invoke(GetDestinoArchivoTextBox(Me), Nothing), StringResources.StringLookup.GetString(30062), CallType.Let, GetArchivoTextBox(Me).Text)

            Else

                CallByName(ControlHost.Invoke(GetArchivoTextBox(Me), Nothing), StringResources.StringLookup.GetString(30062), CallType.Let, _archivo)

                CallByName(ControlHost.Invoke(GetDestinoArchivoTextBox(Me), Nothing), StringResources.StringLookup.GetString(30062), CallType.Let, _destino)

            End If

        End If

        ' Restores the selector defaults whether the dialog was accepted or cancelled, so later
        ' uses of the selector do not inherit this filter and multiselect setting.
        GetFileSelector(Me).DefaultExt = ""
        GetFileSelector(Me).Filter = ""
        GetFileSelector(Me).Multiselect = False

    End Sub

End Class
End Namespace
