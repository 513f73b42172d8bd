' Handles the form's output log, length counters and shutdown, and restores saved settings at
' load. WriteEncodedText appends a message, or the decoded bytes of an encoded message, to a rich
' text box and then positions the caret. UpdateCharacterCount and UpdateButtonState derive label
' text and button state from what a box holds. CheckAndClose, ExitAndClose and OnFormClosing share
' the ExitConfirmed flag with ConfirmExit, so a confirmed exit is not prompted for again while the
' form closes. CargarConfiguracion reads the config file in two stages, stopping on HasError, then
' copies the stored options into ModeHolder before applying the layout.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports Cls_Codificacion.Cls_Codificar_General


Imports Cls_Codificacion

Imports System.Windows.Forms
Imports System.Management
Imports System.ComponentModel.ByteConverter


Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

#Region "Variables Locales"

    'Function para Escribir en Richbox 
    Private Function WriteEncodedText(RTF As RichTextBox, Mensaje As String, byteMensajeEncriptado() As Byte, Encriptando As Boolean, booSinHtml As Boolean,
                                   booTipoAyuda As Boolean, booOtroColor As Boolean) As Object
        ' Declared as Object, so the RichTextBox members used below are resolved late-bound at run
        ' time.
        Dim rtbDestino As Object
        Dim Codificacion As Encoding
        Dim booResultado As Boolean
        Dim booSinBytes As Boolean
        Dim HoraSist As DateTime

        rtbDestino = ControlHost.Invoke(RTF, Nothing)
        booResultado = True
        booSinBytes = True

        'Obtener Fecha y Hora del Sistema 
        HoraSist = Now

        ' When a byte array is given, its decoded text is written instead of Mensaje.
        If byteMensajeEncriptado IsNot Nothing Then
            booSinBytes = False
        End If

        ' With no target box, the function returns True without writing anything.
        If rtbDestino Is Nothing Then
            Return booResultado
        End If

        ' Only encoding calls get a timestamp prefix, such as "14:05:09 - ".
        If Encriptando Then
            rtbDestino.Text &= HoraSist.ToString("HH:mm:ss") & " - "
        End If

        'Colocar El Mensaje Original
        If Mensaje IsNot Nothing Then
            ' Help text replaces the whole Rtf rather than appending, so earlier content in the
            ' box is discarded.
            If booTipoAyuda Then
                If booSinBytes Then
                    rtbDestino.Rtf = Mensaje
                Else
                    ' The byte branches sit inside the Mensaje check, so Mensaje must be
                    ' non-Nothing even when only the bytes are shown.
                    rtbDestino.Rtf = Mdl_Cadenas.Fcn_ArrayBytesToString(byteMensajeEncriptado, Codificacion)
                End If
            Else
                If booSinBytes Then
                    rtbDestino.Text &= Mensaje
                Else
                    rtbDestino.Text &= Mdl_Cadenas.Fcn_ArrayBytesToString(byteMensajeEncriptado, Codificacion)
                End If
            End If
        End If

        ' The line break is added even when Mensaje was Nothing.
        If booSinHtml Then
            rtbDestino.Text &= vbCrLf
        End If

        ' With booOtroColor the caret goes to the start, so ScrollToCaret shows the top; otherwise
        ' it goes to the end, keeping the newest entry visible.
        If booOtroColor Then
            rtbDestino.SelectionStart = 0
        Else
            rtbDestino.SelectionStart = rtbDestino.TextLength
        End If

        rtbDestino.ScrollToCaret()
        rtbDestino.Refresh()

        Return booResultado

    End Function

#End Region

#Region "Eventos de Inicio y Fin "

    ''' <summary>
    ''' intTipo 0 counts plain-text characters and 1 counts the RTF markup length; any other value
    ''' leaves the count at 0. The number has no decimals, e.g. 12345 shows as "12,345" under comma
    ''' grouping.
    ''' </summary>
    Private Sub UpdateCharacterCount(lblLongitud As Label, rtbTexto As RichTextBox, intTipo As Integer)
        Dim intLongitud As Integer

        If intTipo = 0 Then
            intLongitud = CInt(ControlHost.Invoke(rtbTexto, Nothing).Text.Length)
        ElseIf intTipo = 1 Then
            intLongitud = CInt(ControlHost.Invoke(rtbTexto, Nothing).Rtf.Length)
        End If

        ControlHost.Invoke(lblLongitud, Nothing).Text = FormatNumber(intLongitud, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

    End Sub

    Private Sub UpdateButtonState(sender As Object, e As EventArgs)
        ' The copy button is enabled only while the error box holds text.
        Dim intLongitud As Integer = CInt(ControlHost.Invoke(Destino_ErrorMsg, Nothing).Text.Length)

        ControlHost.Invoke(Destino_ErrorCopy, Nothing).Enabled = IIf(intLongitud > 0, True, False)

    End Sub

    ''' <summary>
    ''' Setting ExitConfirmed before Close makes OnFormClosing return at once, so the user is not
    ''' asked a second time.
    ''' </summary>
    Private Sub CheckAndClose(sender As Object, e As EventArgs)

        If ConfirmExit() Then
            If Not AppContext.AppConfig.PathSettings.ExitConfirmed Then
                AppContext.AppConfig.PathSettings.ExitConfirmed = True
                Close()
            End If
        End If

    End Sub

    Private Sub ExitAndClose(sender As Object, e As EventArgs)

        If ConfirmExit() Then
            If Not AppContext.AppConfig.PathSettings.ExitConfirmed Then
                AppContext.AppConfig.PathSettings.ExitConfirmed = True
                Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reached when closing was not confirmed by the handlers above, for example through the
    ''' window's own close box. Yes sets the flag and runs Fcn_CerrarFin; No cancels the close.
    ''' </summary>
    Private Overloads Sub OnFormClosing(sender As Object, e As CancelEventArgs)

        If AppContext.AppConfig.PathSettings.ExitConfirmed Then
            Return
        End If

        If ConfirmExit() Then
            AppContext.AppConfig.PathSettings.ExitConfirmed = True
            Call Fcn_CerrarFin()
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' If the flag is already set, it returns False without showing a prompt. Idioma 1 selects the
    ''' Spanish text; any other value keeps English.
    ''' </summary>
    Private Function ConfirmExit() As Boolean
        Dim booSalir As Boolean
        Dim strMensaje As String

        If AppContext.AppConfig.PathSettings.ExitConfirmed Then
            Return booSalir
        End If

        strMensaje = "Closing..... Are you sure? "
        If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
            strMensaje = "Cerrando .....Estas seguro? "
        End If

        If MessageBox.Show(strMensaje, "",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question) = DialogResult.No Then
            booSalir = False
        Else
            booSalir = True
        End If

        Return booSalir

    End Function

    '   Funcion que cierra todas las operaciones y ventanas
    Public Function Fcn_CerrarFin() As Boolean

        Close()
        Return True
    End Function

    Private Sub CargarConfiguracion()
        Dim booExiste As Boolean
        Dim fsConfig As FileStream
        Dim datosConfig As AppContext.AppConfig.SavedSettings

        booExiste = False
        ' A missing file leaves the current settings untouched.
        If My.Computer.FileSystem.FileExists(AppContext.AppConfig.PathSettings.ConfigFile) Then
            booExiste = True
        End If

        If Not booExiste Then
            Return
        End If

        Dim formatter As New BinaryFormatter()
        fsConfig = New FileStream(AppContext.AppConfig.PathSettings.ConfigFile, FileMode.OpenOrCreate, FileAccess.Read)

        ' HasError is cleared first so a stale error cannot abort the load. It is checked after
        ' each read, and the stream is closed on either early return.
        Document.Io.DocumentFileHelper.HasError = False
        uRcHfV6cwUspnZ1iYO.Mdl_ArchivoSeguridad.DeserializeRecord(fsConfig)
        If Document.Io.DocumentFileHelper.HasError Then
            fsConfig.Close()
            Return
        End If

        ' The settings are read from the same stream after the record, continuing from where the
        ' first read stopped.
        datosConfig = uRcHfV6cwUspnZ1iYO.Mdl_ArchivoSeguridad.DeserializeSettings(fsConfig)
        If Document.Io.DocumentFileHelper.HasError Then
            fsConfig.Close()
            Return
        End If

        ' Opcion1 is set before InitializeLanguage runs.
        AppContext.AppConfig.ModeHolder.Opcion1 = datosConfig.Opcion1
        InitializeLanguage()
        ' Idioma is copied only after InitializeLanguage has run.
        _encode.Idioma = AppContext.AppConfig.ModeHolder.Idioma
        AppContext.AppConfig.ModeHolder.Prioridad = datosConfig.Prioridad
        ' The loaded priority is also kept in SavedPriority, alongside the live value in
        ' ModeHolder.
        AppContext.AppConfig.PathSettings.SavedPriority = datosConfig.Prioridad
        AppContext.AppConfig.ModeHolder.Opcion2 = datosConfig.Opcion2
        AppContext.AppConfig.ModeHolder.Opcion3 = datosConfig.Opcion3
        AppContext.AppConfig.ModeHolder.Opcion4 = datosConfig.Opcion4
        AppContext.AppConfig.ModeHolder.Opcion5 = datosConfig.Opcion5
        AppContext.AppConfig.ModeHolder.Opcion6 = datosConfig.Opcion6
        AppContext.AppConfig.ModeHolder.Opcion7 = datosConfig.Opcion7
        AppContext.AppConfig.ModeHolder.Opcion8 = datosConfig.Opcion8
        AppContext.AppConfig.ModeHolder.Opcion9 = datosConfig.Opcion9

        ' A failure while closing the stream is reported in the chosen language and not rethrown,
        ' so loading still finishes.
        Try
            fsConfig.Close()
        Catch ex As Exception
            Dim strTitulo As String = "Error reading the configuration file: " & AppContext.AppConfig.PathSettings.ConfigFile
            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                strTitulo = "Error al leer el archivo de configuración: " & AppContext.AppConfig.PathSettings.ConfigFile
            End If
            Mdl_General.Fcn_Mensajes(strTitulo, strTitulo & vbCrLf & "Error " & CStr(ex.HResult) & " - " & ex.Message, 0, Nothing, _encode.ErrorMensajesObj, Nothing)
        End Try

        ' LoadingFlag is 1 only while the priority index is set from the file, then it returns to
        ' 0.
        AppContext.AppConfig.PathSettings.LoadingFlag = 1
        OpcGen_Prioridad.SelectedIndex = AppContext.AppConfig.ModeHolder.Prioridad
        AppContext.AppConfig.PathSettings.LoadingFlag = 0

        ' The layout is applied last, after every mode option has been copied.
        ApplyModeLayout()

    End Sub


#End Region

End Class

End Namespace
