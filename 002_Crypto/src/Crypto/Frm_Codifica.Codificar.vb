' Runs one encode or decode pass from the form's current settings. It copies the combo and text
' box values into the shared _encode object, counts the inputs (one for text sources, or one per
' selected file), and then loops over them. Each pass loads the source, checks the options, and
' hands _encode to a new Cls_Codificar. Progress and error text reach the form through control
' references stored on _encode. The busy flag is raised before any work starts, and the normal
' exit paths release it with Fcn_Detener(0).
Imports System.Net.Sockets
Imports Cls_Codificacion
Imports Document.Io
Imports FormHelpers

Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits Form

    ''' <summary>
    ''' Encodes or decodes the typed text or each selected file in turn, using the options on the
    ''' form. A failed input check also clears the busy state with Fcn_Detener(0) before it leaves.
    ''' </summary>
    Public Sub Fcn_Codificar()
        '********************************************************************************************
        'Descripcion: Sub Principal de Codificar
        '
        'Parametros:
        '
        'Retorno: 
        '********************************************************************************************
        Dim Procesar As Boolean
        ' One-based count of inputs handled so far; it starts at 0 and is advanced at the top of
        ' each pass.
        Dim NoArchivoFor As Integer
        ' Number of inputs to process: 1 for text sources, or the length of the file array when
        ' the source is files.
        Dim NoArchivo As Integer
        ' Extension part of the current file path, reused later in the progress line.
        Dim ext As String
        ' Error record shared with the helper calls; Fcn_OpcFcnInit prepares it and ReadFileBytes
        ' replaces it on each read.
        Dim MyErr As Mdl_General.Opc_Funciones

        Procesar = True
        Fcn_OpcFcnInit(MyErr)
        ' The wait cursor and DoEvents let the form repaint before the long work begins.
        Me.Cursor = Cursors.AppStarting
        Application.DoEvents()
        ' The busy flag is set before Fcn_Estado is called, so that call sees the run as busy.
        AppContext.AppConfig.PathSettings.Ocupado = True
        Fcn_Estado()

        ' Both source slots are cleared so the later "nothing loaded" check cannot be satisfied by
        ' data left from an earlier run.
        _encode.Origen = Nothing
        _encode.OrigenBytes = Nothing
        _encode.Idioma = AppContext.AppConfig.ModeHolder.Idioma
        ' Combo positions are stored as plain integers and later compared with TipoAccion,
        ' TipoOrigen and the other enums, so each combo's item order has to match its enum.
        _encode.InfoAccion = CInt(Cbo_InfoAccion.SelectedIndex)
        _encode.InfoOrigen = CInt(Cbo_InfoOri.SelectedIndex)
        _encode.InfoDestino = CInt(Cbo_InfoDes.SelectedIndex)
        _encode.InfoCodificacion = CInt(Cbo_InfoCod.SelectedIndex)
        _encode.InfoEncriptado = CInt(Cbo_InfoEnc.SelectedIndex)
        _encode.InfoCompresion = CInt(Cbo_InfoCom.SelectedIndex)
        _encode.InfoOfuscacion = CInt(Cbo_InfoOfu.SelectedIndex)
        _encode.EncriptaPassword = CStr(Txt_Contrasena.Text.Trim)
        _encode.Obj_Clean = False
        _encode.Texto_DestinoObj = Txt_Destino
        _encode.MensajesObj = Txt_DestinoProceso
        _encode.ErrorMensajesObj = Txt_DestinoErrorMsg
        ' Priority comes from the combo unless the high-priority setting is on, which forces 6.
        _encode.Prioridad = CInt(Cbo_OpcGenPrioridad.SelectedIndex)
        If AppContext.AppConfig.PrioridadAlta Then
            _encode.Prioridad = 6
        End If

        ' The last source type is remembered only for text-style sources, never for file batches.
        If _encode.InfoOrigen <> TipoOrigen.Archivos Then
            AppContext.AppConfig.PathSettings.UltimoOrigen = _encode.InfoOrigen
        End If

        If _encode.InfoOrigen = TipoOrigen.Archivos Then
            Try
                ' This first probe of the file list exists to fail early: GetUpperBound on a
                ' Nothing array throws, and the handler below reports the error and leaves before
                ' any progress steps are set.
                NoArchivo = _encode.Archivos_Origen.GetUpperBound(0) + 1
            Catch error_t As Threading.ThreadAbortException
                'La excepcion se genera porque se cierra la aplicacion
            Catch ex As Exception
                _encode.ErrorFcn = True
                _encode.ErrorExcp = ex
                _encode.ErrorCod = 1
                _encode.ErrorMensaje = ""
                If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then
                    _encode.ErrorMensaje = ""
                End If

                Call Fcn_OpcFcnError(AppContext.AppConfig.ModeHolder.Idioma, MyErr, _encode.ErrorMensaje, ex, True, True)
                Fcn_Detener(0)
                Exit Sub
            End Try
        End If

        ' Sets 3 progress steps for file batches and 2 for the other sources.
        Fcn_PasosProgreso(CInt(IIf(Not (_encode.InfoOrigen = TipoOrigen.Archivos), 2, 3)))
        ' Example: with three files the upper bound is 2, so NoArchivo becomes 3; for text it
        ' stays 1.
        NoArchivo = 1
        If _encode.InfoOrigen = TipoOrigen.Archivos Then
            NoArchivo = _encode.Archivos_Origen.GetUpperBound(0) + 1
        End If

        ' With NoArchivo = 3, NoArchivoFor takes the values 1, 2 and 3; for text sources the body
        ' runs once.
        Do While Procesar And NoArchivoFor + 1 <= NoArchivo
            NoArchivoFor = NoArchivoFor + 1
            ' Key and vector are cleared on every pass so that no file starts with key material
            ' from the previous one.
            _encode.Encriptakey = Nothing
            _encode.EncriptaVector = Nothing
            Try
                If _encode.InfoOrigen = TipoOrigen.Archivos Then

                    ' The counter is one-based and the array is zero-based, so the index is
                    ' NoArchivoFor - 1.
                    _encode.Archivo_Origen = _encode.Archivos_Origen(NoArchivoFor - 1)

                    Dim nombre As String
                    ' The name and extension segments are taken separately, and both the source
                    ' and destination paths are rebuilt from them.
                    nombre = DocumentFileHelper.GetPathSegment(_encode.Archivo_Origen, 1, 0)
                    ext = DocumentFileHelper.GetPathSegment(_encode.Archivo_Origen, 2, 0)
                    Dim nombre1 As String
                    Dim ext1 As String
                    nombre1 = nombre
                    ext1 = ext

                    _encode.Archivo_Origen = nombre & "" & ext
                    _encode.Archivo_Destino = nombre1 & "" & ext1

                    _encode.Archivo_Origen = Replace(_encode.Archivo_Origen, "", "")
                    _encode.Archivo_Destino = Replace(_encode.Archivo_Destino, "", "")

                    ' Encoding changes only the destination name, and decoding changes only the
                    ' source name.
                    If _encode.InfoAccion = TipoAccion.Codificar Then _encode.Archivo_Destino = _encode.Archivo_Destino & ""
                    If _encode.InfoAccion = TipoAccion.Decodificar Then _encode.Archivo_Origen = _encode.Archivo_Origen & ""

                    ' Shows the resolved paths for the file being processed.
                    Txt_Archivo.Text = _encode.Archivo_Origen
                    Txt_DestinoArchivo.Text = _encode.Archivo_Destino

                End If

                ' Encode load step: a text source takes the plain text, a Carpeta source takes the
                ' RTF markup, and a file source reads its bytes into OrigenBytes.
                If _encode.InfoAccion = TipoAccion.Codificar Then
                    Try

                        'Cragar Archivo a codificar
                        If _encode.InfoOrigen = TipoOrigen.Texto Then
                            _encode.Origen = CStr(Txt_Origen.Text)
                        End If
                        If _encode.InfoOrigen = TipoOrigen.Carpeta Then
                            _encode.Origen = CStr(Txt_Origen.Rtf)
                        End If

                        If _encode.InfoOrigen = TipoOrigen.Archivos Then

                            Dim DetenSt As String
                            DetenSt = ""
                            If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then
                                DetenSt = ""
                            End If

                            ' The progress line ends with the current file's extension.
                            DetenSt = DetenSt & ": " & ext & "."

                            FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _encode.MensajesObj, DetenSt, Nothing, True, True, False, False, MyErr)

                            ' ReadFileBytes fills OrigenBytes through its argument and returns the
                            ' error record. On failure the error is copied onto _encode and shown,
                            ' and Exit Do abandons the rest of the batch.
                            MyErr = DocumentFileHelper.ReadFileBytes(AppContext.AppConfig.ModeHolder.Idioma, _encode.Archivo_Origen, _encode.OrigenBytes)
                            If MyErr.ErrorFcn Then
                                _encode.ErrorFcn = MyErr.ErrorFcn
                                _encode.ErrorExcp = MyErr.ErrorExcp
                                _encode.ErrorCod = 1
                                _encode.ErrorMensaje = MyErr.ErrorMensaje
                                FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _encode.ErrorMensajesObj, _encode.ErrorMensaje, Nothing,
                                                        True, True, False, False, MyErr)
                                Exit Do
                            End If
                        End If
                    Catch error_t As Threading.ThreadAbortException
                        'La excepcion se genera porque se cierra la aplicacion
                    Catch EX_Socket As SocketException
                    Catch ObjectDisposedException_ex As ObjectDisposedException
                    Catch nullreferenceexception_ex As NullReferenceException
                    Catch ex As Exception
                        ' Any exception type not listed above is recorded on _encode, reported,
                        ' and ends the batch. The listed types end only the load step, and the
                        ' pass then goes on to the checks below.
                        _encode.ErrorFcn = True
                        _encode.ErrorExcp = ex
                        _encode.ErrorCod = 1
                        _encode.ErrorMensaje = ""
                        If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then _encode.ErrorMensaje = ""

                        Call Fcn_OpcFcnError(AppContext.AppConfig.ModeHolder.Idioma, MyErr, _encode.ErrorMensaje, ex, True, True)
                        Exit Do
                    End Try
                End If


                ' The decode load step is the same as the encode step.
                If _encode.InfoAccion = TipoAccion.Decodificar Then
                    Try
                        'Cragar Archivo a codificar
                        If _encode.InfoOrigen = TipoOrigen.Texto Then
                            _encode.Origen = CStr(Txt_Origen.Text)
                        End If
                        If _encode.InfoOrigen = TipoOrigen.Carpeta Then
                            _encode.Origen = CStr(Txt_Origen.Rtf)
                        End If


                        If _encode.InfoOrigen = TipoOrigen.Archivos Then

                            Dim DetenSt As String
                            DetenSt = ""
                            If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then
                                DetenSt = ""
                            End If

                            DetenSt = DetenSt & ": " & ext & "."

                            FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _encode.MensajesObj, DetenSt, Nothing, True, True, False, False, MyErr)

                            MyErr = DocumentFileHelper.ReadFileBytes(AppContext.AppConfig.ModeHolder.Idioma, _encode.Archivo_Origen, _encode.OrigenBytes)
                            If MyErr.ErrorFcn Then
                                _encode.ErrorFcn = MyErr.ErrorFcn
                                _encode.ErrorExcp = MyErr.ErrorExcp
                                _encode.ErrorCod = 1
                                _encode.ErrorMensaje = MyErr.ErrorMensaje
                                FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _encode.ErrorMensajesObj, _encode.ErrorMensaje, Nothing,
                                                        True, True, False, False, MyErr)
                                Exit Do
                            End If
                        End If
                    Catch error_t As Threading.ThreadAbortException
                        'La excepcion se genera porque se cierra la aplicacion
                    Catch EX_Socket As SocketException
                    Catch ObjectDisposedException_ex As ObjectDisposedException
                    Catch nullreferenceexception_ex As NullReferenceException
                    Catch ex As Exception
                        _encode.ErrorFcn = True
                        _encode.ErrorExcp = ex
                        _encode.ErrorCod = 1
                        _encode.ErrorMensaje = ""
                        If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then _encode.ErrorMensaje = ""

                        ' Same as the encode handler except for the fifth Fcn_OpcFcnError
                        ' argument, which is False here.
                        Call Fcn_OpcFcnError(AppContext.AppConfig.ModeHolder.Idioma, MyErr, _encode.ErrorMensaje, ex, False, True)
                        Exit Do
                    End Try
                End If

                ' Three checks run in order. Each one runs only while Error_mensaje is still
                ' unset, so the first failure decides the message.
                Dim Error_mensaje As String
                Error_mensaje = ""

                'Validar que haya Encriptado
                If Error_mensaje = "" And (_encode.InfoEncriptado > 0 And (_encode.EncriptaPassword Is Nothing Or Len(_encode.EncriptaPassword) = 0)) Then
                    Error_mensaje = ""
                    If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then
                        Error_mensaje = ""
                    End If
                End If

                'Validar que haya Cargado
                If Error_mensaje = "" And _encode.OrigenBytes Is Nothing And _encode.Origen Is Nothing Then
                    Error_mensaje = ""
                    If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then
                        Error_mensaje = ""
                    End If
                End If

                'Validar que No Haya Vacio
                If Error_mensaje = "" And _encode.InfoCodificacion = TipoCodificacion.SinCodificacion And _encode.InfoEncriptado =
                        TipoEncriptar.SinEncriptar And _encode.InfoCompresion = TipoCompresion.SinCompresion And
                        _encode.InfoOfuscacion = TipoOfuscar.SinOfuscar Then

                    Error_mensaje = ""
                    If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then
                        Error_mensaje = ""
                    End If
                End If


                'Indicar Error antes de Ejecutar
                If Len(Error_mensaje) > 0 Then
                    If _encode.ErrorMensajesObj IsNot Nothing Then
                        Call WriteEncodedText(_encode.ErrorMensajesObj, Error_mensaje, Nothing, True, True, False, False)
                    End If
                    Fcn_Detener(0)
                    Exit Sub
                End If


                'Cargar Archivo
                If _encode.InfoOrigen = TipoOrigen.Archivos Then
                    NoArchivo = _encode.Archivos_Origen.GetUpperBound(0) + 1
                End If
                '
                'Ejecutar Codificador
                _encoder = New Cls_Codificar(_encode)

                ' An error flagged during conversion ends the batch.
                If _encode.ErrorFcn Then
                    Exit Do
                End If
                '
                If _encode.InfoOrigen = TipoOrigen.Texto Or _encode.InfoOrigen = TipoOrigen.Carpeta Then
                    ' Only text-style sources update the destination character count and
                    ' selections. The destination buttons are enabled only when DestinoBytes holds
                    ' at least one byte.
                    Call UpdateCharacterCount(Lbl_DestinoBytesV, Txt_Destino, CInt(Cbo_InfoDes.SelectedIndex))
                    Txt_Origen.SelectionStart = 0
                    Txt_Origen.SelectionLength = 0
                    Btn_OrigenDeleteSelected.Enabled = False
                    Txt_Destino.SelectionStart = 0
                    Txt_Destino.SelectionLength = 0
                    Btn_DestinoDeleteSelected.Enabled = False
                    Btn_DestinoDecode.Enabled = IIf(_encode.DestinoBytes.Length > 0, True, False)
                    Btn_DestinoCopy.Enabled = IIf(_encode.DestinoBytes.Length > 0, True, False)
                    Btn_DestinoToFile.Enabled = IIf(_encode.DestinoBytes.Length > 0, True, False)
                End If
            Catch error_t As Threading.ThreadAbortException
                'La excepcion se genera porque se cierra la aplicacion
            Catch EX_Socket As SocketException
            Catch ObjectDisposedException_ex As ObjectDisposedException
            Catch nullreferenceexception_ex As NullReferenceException
                ' A NullReferenceException in a pass is reported but does not leave the loop, so
                ' the next file is still attempted.
                _encode.ErrorFcn = True
                _encode.ErrorExcp = nullreferenceexception_ex
                _encode.ErrorCod = 1
                _encode.ErrorMensaje = ""
                If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then _encode.ErrorMensaje = ""

                Call Fcn_OpcFcnError(AppContext.AppConfig.ModeHolder.Idioma, MyErr, _encode.ErrorMensaje, nullreferenceexception_ex, True, True)
            Catch ex As Exception
                ' Any other exception is reported and ends the batch.
                _encode.ErrorFcn = True
                _encode.ErrorExcp = ex
                _encode.ErrorCod = 1
                _encode.ErrorMensaje = ""
                If AppContext.AppConfig.ModeHolder.Idioma = TIdioma.English Then _encode.ErrorMensaje = ""

                Call Fcn_OpcFcnError(AppContext.AppConfig.ModeHolder.Idioma, MyErr, _encode.ErrorMensaje, ex, True, True)
                Exit Do
            End Try
        Loop

        ' Releases the busy state raised at the start after the loop finishes or is left early.
        Fcn_Detener(0)
    End Sub

End Class
End Namespace
