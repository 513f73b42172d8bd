' Saves the ten mode options to the options file and moves content into or out of the origin and
' destination rich text boxes. SaveOutputFile copies ModeHolder into a SavedSettings value, writes
' it through two serialize calls on one stream, then closes the stream and shows a confirmation.
' ConfigureEncoding gets its file name and content from GetFreeNumberedFile, then writes them as a
' file or into a rich text box, and reports the result. A tipo of 1 means origin and 2 means
' destination in this method and in UpdateInfoFields.
Imports System.IO

Imports Cls_Codificacion.Cls_Codificar_General

Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

    ''' <summary>
    ''' Salva las opciones actuales en el archivo de opciones
    ''' </summary>
    Private Sub SaveOutputFile()

        ' The stream opens with OpenOrCreate, which does not truncate an existing file, so bytes
        ' past the end of what is written here stay in the file.
        Dim Archivo As FileStream
        Dim Datos As AppContext.AppConfig.SavedSettings
        Dim Mensaje As String

        ' abrimos el archivo de opciones
        Archivo = New FileStream(AppContext.AppConfig.PathSettings.ArchivoOpciones, FileMode.OpenOrCreate, FileAccess.Write)
        Mensaje = ""

        ' cargamos las opciones a salvar
        Datos.Opcion01 = AppContext.AppConfig.ModeHolder.Opcion01
        ' Every option is copied one to one, so a new option needs a field in ModeHolder, a field
        ' in SavedSettings and a line here.
        Datos.Opcion02 = AppContext.AppConfig.ModeHolder.Opcion02
        Datos.Opcion03 = AppContext.AppConfig.ModeHolder.Opcion03
        Datos.Opcion04 = AppContext.AppConfig.ModeHolder.Opcion04
        Datos.Opcion05 = AppContext.AppConfig.ModeHolder.Opcion05
        Datos.Opcion06 = AppContext.AppConfig.ModeHolder.Opcion06
        Datos.Opcion07 = AppContext.AppConfig.ModeHolder.Opcion07
        Datos.Opcion08 = AppContext.AppConfig.ModeHolder.Opcion08
        Datos.Opcion09 = AppContext.AppConfig.ModeHolder.Opcion09
        Datos.Opcion10 = AppContext.AppConfig.ModeHolder.Opcion10

        ' escribimos el archivo
        If Not uRcHfV6cwUspnZ1iYO.Mdl_ArchivoSeguridad.SerializeRecord(Archivo, 31, 1) Then Exit Sub
        ' The settings go onto the same stream after the record call. If either call returns
        ' False, the method returns at once and the close and the confirmation message below do
        ' not run.
        If Not uRcHfV6cwUspnZ1iYO.Mdl_ArchivoSeguridad.SerializeSettings(Archivo, Datos) Then Exit Sub

        ' cerramos el archivo
        Try
            ' Closing flushes the written bytes. A failure here is only reported, and the method
            ' still goes on to show the saved message.
            Archivo.Close()
        Catch ex As Exception
            Dim MsjError As String = StringResources.StringLookup.GetString(41468) & AppContext.AppConfig.PathSettings.ArchivoOpciones
            ' Idioma = 1 picks the alternate text, and any other value keeps the first one.
            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                MsjError = StringResources.StringLookup.GetString(41388) & AppContext.AppConfig.PathSettings.ArchivoOpciones
            End If
            ' The first argument is the short message and the second adds the HResult and the full
            ' exception text. Both go to the error messages box.
            Mdl_General.Fcn_Mensajes(MsjError, MsjError & StringResources.StringLookup.GetString(2614) & CStr(ex.HResult) & StringResources.StringLookup.GetString(308) & ex.ToString(), 0, Nothing, _encode.ErrorMensajesObj, Nothing)
        End Try

        ' mostramos el mensaje de salvado
        Mensaje = StringResources.StringLookup.GetString(41560)
        If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
            Mensaje = StringResources.StringLookup.GetString(41610)
        End If
        ' Mode 6 with no target boxes, unlike the error call above, which uses 0 and the error
        ' box.
        Mdl_General.Fcn_Mensajes(Mensaje, Mensaje, 6, Nothing, Nothing, Nothing)

    End Sub

    ''' Click del Boton para Salvar
    Private Sub OnSaveClick(sender As Object, e As EventArgs)
        SaveOutputFile()
    End Sub

    ''' Validacion del formulario
    Private Sub OnFormValidate(sender As Object, e As EventArgs)

        ' cargamos las opciones
        _formOptions = LoadOptions()

        ' si hubo error mostramos los mensajes
        If _formOptions.ErrorFcn Then
            ' If loading the options fails, the errors are written to the error box and no
            ' encoding runs.
            FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, _formOptions.ErrorMensajesObj, _formOptions.ErrorMensaje, Nothing, True, True, False, False, _formOptions)
            Exit Sub
        End If

        ' Codificamos
        ConfigureEncoding(1)

    End Sub

    ''' Click Boton Ejecutar
    Private Sub OnEncodeClick(sender As Object, e As EventArgs)
        ' Works on the destination side, where validation works on the origin side.
        ConfigureEncoding(2)
    End Sub

    ''' <summary>
    ''' Codificacion
    ''' </summary>
    Private Function ConfigureEncoding(tipo As Integer) As Boolean

        Dim EsTexto As Boolean
        Dim NomArchiv As String
        Dim Contenido As String
        Dim NomSalva As String
        Dim Mensaje As String
        Dim Carpeta As String
        Dim Opciones As Mdl_General.Opc_Funciones

        ' File mode is the default, and text mode is set only when the matching combo box holds
        ' the Texto value.
        EsTexto = False

        ' opciones y funciones iniciales
        Mdl_General.Fcn_OpcFcnInit(Opciones)

        ' cursor de espera
        Me.Cursor = Cursors.AppStarting
        ' DoEvents lets the wait cursor paint before the long work starts.
        Application.DoEvents()

        ' cargamos las imagenes
        LoadImageList()

        ' carpeta de trabajo
        Carpeta = CStr(AppContext.AppConfig.CarpetaTrabajo)

        ' verifique si se trabaja con texto
        If (tipo = 1 And CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = Cls_Codificacion.Cls_Codificar_General.InfoOri.Texto) Or (tipo = 2 And CallByName(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Get) = Cls_Codificacion.Cls_Codificar_General.InfoDes.Texto) Then
            ' And and Or do not short-circuit, so both combo boxes are read whatever tipo is. For
            ' example, tipo 2 with the destination combo set to InfoDes.Texto gives text mode even
            ' if the origin combo is also Texto.
            EsTexto = True
            ' In text mode a fixed looked-up string replaces the working folder passed to the
            ' import helper.
            Carpeta = StringResources.StringLookup.GetString(16484)
        End If

        ' importe la informacion
        If Not Document.Io.DocumentFileHelper.GetFreeNumberedFile(AppContext.AppConfig.ModeHolder.Idioma, 0, 0, NomArchiv, AppContext.AppConfig.PathSettings.ArchivoSalva, AppContext.AppConfig.ValidarSalva, AppContext.AppConfig.SaltarLineas, Carpeta, StringResources.StringLookup.GetString(41654), Contenido, NomSalva, Nothing, Nothing, Nothing) Then

            ' restablecemos el cursor
            Me.Cursor = Cursors.Default
            ' On import failure the cursor and session are reset before returning False. The steps
            ' below use NomArchiv, Contenido and NomSalva as this call leaves them.
            Application.DoEvents()
            ResetSession()

            ' declare error
            Return False
        End If

        ' ''** Ejecutamos la Codificacion

        ' origen
        If tipo = 1 Then
            If Not EsTexto Then
                ' For the origin the bytes go in the third argument and the fourth is Nothing. The
                ' destination call below swaps them.
                Opciones = Document.Io.DocumentFileHelper.WriteFileContent(AppContext.AppConfig.ModeHolder.Idioma, Contenido, _encode.OrigenBytes, Nothing)
            Else
                Opciones = Document.Io.DocumentFileHelper.SaveRichTextDocument(AppContext.AppConfig.ModeHolder.Idioma, CType(ControlHost.Invoke(GetOrigenRichTextBox(Me), Nothing), RichTextBox), Contenido)
            End If
        End If

        ' destino
        If tipo = 2 Then
            If Not EsTexto Then
                Opciones = Document.Io.DocumentFileHelper.WriteFileContent(AppContext.AppConfig.ModeHolder.Idioma, Contenido, Nothing, _encode.Destino)
            Else
                Opciones = Document.Io.DocumentFileHelper.SaveRichTextDocument(AppContext.AppConfig.ModeHolder.Idioma, CType(ControlHost.Invoke(GetDestinoRichTextBox(Me), Nothing), RichTextBox), Contenido)
            End If
        End If

        '**** Desplegamos la informacion de ejecucion

        If Not Opciones.ErrorFcn Then
            ' If tipo is neither 1 nor 2, no write runs and the report uses Opciones as
            ' Fcn_OpcFcnInit left it. On success the message ends with the saved name NomSalva.
            Mensaje = StringResources.StringLookup.GetString(16204) & NomSalva
            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                Mensaje = StringResources.StringLookup.GetString(16244) & NomSalva
            End If
        Else
            Mensaje = Opciones.ErrorMensaje
        End If

        ' mostramos los mensajes
        FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, CType(IIf(Opciones.ErrorFcn, _encode.ErrorMensajesObj, _encode.MensajesObj), RichTextBox), Mensaje, Nothing, True, True, False, False, Opciones)

        ' restablecemos el cursor
        ResetSession()
        Me.Cursor = Cursors.Default
        Application.DoEvents()

        ' Returns True only when the write step flagged an error. Success and the early import
        ' failure both return False.
        Return Opciones.ErrorFcn

    End Function

    ''' Click en el Origen
    Private Sub OnOriginClick(sender As Object, e As EventArgs)
        ' The origin box is checked against the current file selector.
        UpdateInfoFields(1)
    End Sub

    ''' <summary>
    ''' Actualiza la informacion de origen, destino y accion
    ''' </summary>
    Private Function UpdateInfoFields(tipo As Integer) As Boolean

        Dim Rtx As RichTextBox

        Rtx = Nothing

        ' seleccionamos el control
        If tipo = 1 Then
            ' The control getters are called late bound through ControlHost.Invoke and then cast
            ' to RichTextBox.
            Rtx = CType(ControlHost.Invoke(GetOrigenRichTextBox(Me), Nothing), RichTextBox)
        End If
        If tipo = 2 Then
            Rtx = CType(ControlHost.Invoke(GetDestinoRichTextBox(Me), Nothing), RichTextBox)
        End If

        ' salga si no corresponde
        If GetFileSelector(Me) IsNot Rtx Then
            ' Returns unless the file selector is the very box chosen above. With another tipo,
            ' Rtx stays Nothing and the check passes only if the selector is also Nothing.
            Return False
        End If

        ' actualizamos la informacion
        _encode.InfoAccion = 0
        ' The same values are set for both tipo values: origin 1, with action and destination 0.
        _encode.InfoOrigen = 1
        _encode.InfoDestino = 0

        ' The values are pushed into the three combo boxes through the property name that
        ' ConfigureEncoding reads to detect text mode.
        CallByName(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Let, _encode.InfoAccion)
        CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Let, _encode.InfoOrigen)
        CallByName(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), StringResources.StringLookup.GetString(39022), CallType.Let, _encode.InfoDestino)
        ' A method named by a looked-up string is then called on the origin combo box.
        CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringResources.StringLookup.GetString(29798), CallType.Method)

        Return True

    End Function

    ''' Click Boton Para Importar Archivo de Origen
    Private Sub OnImportOriginClick(sender As Object, e As EventArgs)
        ' Importing uses 1 for origin, the same code that ConfigureEncoding and UpdateInfoFields
        ' use.
        Fcn_ImportadeFile(1)
    End Sub

    ''' Click Boton Para Importar Archivo de Destino
    Private Sub OnImportDestinationClick(sender As Object, e As EventArgs)
        Fcn_ImportadeFile(2)
    End Sub

End Class
End Namespace
