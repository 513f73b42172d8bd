' Gathers shared WinForms helpers: error bookkeeping in an Opc_Funciones record, routed status and
' log messages, an admin unlock toggle, e-mail pattern checks, byte-size formatting, form
' centring, polling waits and formatted RichTextBox output. Module fields act as shared state.
' Fcn_Mensajes reads Fcn_MensajesMaxChars and increments the two message counters, and
' Fcn_FormCentra invokes ObjetoAuxiliar when it is set. The error flow expects Fcn_OpcFcnInit to
' clear a record before work and Fcn_OpcFcnError to fill it on failure, optionally echoing the
' text to the record's RichTextBox. The waiting helpers poll a ByRef flag against deadlines built
' on Fcn_TimerMilliSec and Fcn_TimeDifSecs.
Imports System.Text.RegularExpressions

Namespace Crypto
Public Module Mdl_General

    Public Enum Idiomas
        ESP
        ENG
        CAT
        ALE
        ITA
        FRA
    End Enum

    Public Idiomas_Array() As Array
    Public Enum TimerFcn
        NoDefinido = 0
        Iniciar = 1
        Parar = 2
    End Enum
    ''' <summary>
    ''' Maximum length of a message in Fcn_Mensajes. Zero, its starting value, disables truncation.
    ''' </summary>
    Dim Fcn_MensajesMaxChars As Int32 = 0
    ''' <summary>
    ''' Late-bound helper whose Ejecutar method Fcn_FormCentra calls only when the property is not
    ''' Nothing.
    ''' </summary>
    Private Property ObjetoAuxiliar As Object
    ''' <summary>
    ''' Module-wide error record that callers can pass ByRef to Fcn_OpcFcnInit and Fcn_OpcFcnError.
    ''' </summary>
    Public Opc_Fcn As Opc_Funciones
    ''' <summary>
    ''' Counts lines written by Fcn_Mensajes to its RichTextBox. The next field counts lines written
    ''' to RichTextBoxEx.
    ''' </summary>
    Public Fcn_MensajesNum As Int32
    Public Fcn_MensajesExNum As Int32

#Region "Opc Function"

    ''' <summary>
    ''' Result record of an operation. ErrorFcn flags a failure, ErrorMensaje holds the text,
    ''' ErrorCod and ErrorExcp are stored fields, and the RichTextBox is where failures are echoed.
    ''' </summary>
    Public Structure Opc_Funciones
        Dim Mensaje As String
        Dim ErrorFcn As Boolean
        Dim ErrorCod As Int32
        Dim ErrorExcp As Exception
        Dim ErrorMensaje As String
        Dim ErrorMensajesObj As System.Windows.Forms.RichTextBox    'Objeto para enviar los mensajes de errores
    End Structure
    ''' <summary>
    ''' Resets every field to its default while keeping the message RichTextBox. Without the save
    ''' and restore around the New, later errors would lose their display target.
    ''' </summary>
    Public Sub Fcn_OpcFcnInit(ByRef Opc_Fcn As Opc_Funciones)
        Dim ErrorMensajesObj As System.Windows.Forms.RichTextBox = Opc_Fcn.ErrorMensajesObj   'Se conserva el objeto de mensajes
        Opc_Fcn = New Opc_Funciones
        Opc_Fcn.ErrorMensajesObj = ErrorMensajesObj
    End Sub
    ''' <summary>
    ''' Always returns False, so a caller can write Return Fcn_OpcFcnError(...) to report failure in
    ''' one step. The HRESULT is read from the exception before the Nothing check, and it is
    ''' appended only when ErrorExcpAnadir is set.
    ''' </summary>
    Public Function Fcn_OpcFcnError(Idioma As Int32, ByRef Opc_Fcn As Opc_Funciones, Mensaje As String, ErrorExcp As Exception, ErrorExcpAnadir As Boolean, MostrarMensaje As Boolean) As Boolean
        Dim ErrorCod As Int32
        ErrorCod = Runtime.InteropServices.Marshal.GetHRForException(ErrorExcp)
        Opc_Fcn.ErrorFcn = True
        Opc_Fcn.ErrorMensaje = Mensaje
        If ErrorExcpAnadir And ErrorExcp IsNot Nothing Then
            Opc_Fcn.ErrorMensaje &= ", Cod.Error:" & ErrorCod & ", Excp.Error:" & ErrorExcp.ToString
        End If
        If MostrarMensaje And Opc_Fcn.ErrorMensajesObj IsNot Nothing Then      'Se establece un objeto para los mensajes
            ' Only the plain Mensaje is shown, without the appended code and exception text that
            ' went into ErrorMensaje.
            Call FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(Idioma, Opc_Fcn.ErrorMensajesObj, Mensaje, Nothing, True, True, False, False, Opc_Fcn)
        End If
        Return False
    End Function

#End Region

#Region "Fcn Admin"
    Public Function Fcn_AdminTecla(Opc_OpcDetAdminLabel As Label, Opc_OpcDetAdminTextBox As TextBox, Opc_OpcDetAdminButton As Button, Opc_OpcDetAdminPictureBox As PictureBox, e As KeyEventArgs) As Boolean
        ' Only the Enter key acts. Any other key leaves the controls untouched and returns False.
        Dim bTeclaEnter As Boolean = CBool(IIf(e.KeyData = Keys.Return, True, False))
        If bTeclaEnter Then
            ' The new visibility is the opposite of the label's current state, so each Enter
            ' toggles the label, box and button together. The picture box is not changed here.
            Dim bEstaPulsado As Boolean = CBool(IIf(Opc_OpcDetAdminLabel.Visible, False, True))
            Opc_OpcDetAdminLabel.Visible = bEstaPulsado
            Opc_OpcDetAdminTextBox.Visible = bEstaPulsado
            Opc_OpcDetAdminButton.Visible = bEstaPulsado
            Opc_OpcDetAdminTextBox.Text = ""
        End If
        Return bTeclaEnter
    End Function
    ''' <summary>
    ''' Every call first hides the whole admin panel and clears the admin flag, so a wrong entry
    ''' also revokes an earlier unlock. The picture box becomes visible again only on a match, and
    ''' the function returns the resulting flag.
    ''' </summary>
    Public Function Fcn_Admin(Opc_OpcDetAdminLabel As Label, Opc_OpcDetAdminTextBox As TextBox, Opc_OpcDetAdminButton As Button, Opc_OpcDetAdminPictureBox As PictureBox) As Boolean
        Dim sPassword As String = "<ADMIN_PASSWORD>"
        Opc_OpcDetAdminLabel.Visible = False
        Opc_OpcDetAdminTextBox.Visible = False
        Opc_OpcDetAdminButton.Visible = False
        Opc_OpcDetAdminPictureBox.Visible = False
        AppContext.AppConfig.bAdminActivo = False
        ' The typed text is lowercased before the exact string comparison.
        If Opc_OpcDetAdminTextBox.Text.ToLower = sPassword Then
            AppContext.AppConfig.bAdminActivo = True
            Opc_OpcDetAdminPictureBox.Visible = True
        End If
        Return AppContext.AppConfig.bAdminActivo
    End Function
#End Region

#Region "Fcn Mensajes"
    ''' <summary>
    ''' ModoVs routes the message. 0 writes nothing. 1 writes only when LeerModoDebug is 1. The
    ''' status label takes 2, 3, 7 and 8, the main box takes 4, 6, 7 and 8, and the extra box takes
    ''' 5, 6 and 7. Debug mode 1 sends any nonzero mode to all three. Any exception is swallowed.
    ''' </summary>
    Public Sub Fcn_Mensajes(MensajeOrg As String, MensajeEx As String, ModoVs As Int32, Optional StatusLabel As System.Windows.Forms.Label = Nothing, Optional RichTextBox As System.Windows.Forms.RichTextBox = Nothing, Optional RichTextBoxEx As System.Windows.Forms.RichTextBox = Nothing)
        Dim MensajeEx2 As String
        Dim Tiempo As DateTime = Now
        Dim MensajeOrg2 As String = MensajeOrg
        Try
            If ModoVs = 0 Then 'Si es cero no se genera mensaje
            ElseIf (ModoVs = 1) And AppContext.AppConfig.LeerModoDebug <> 1 Then 'Compruebo que sólo se envíe mensaje cuando el modo debug es elegido
            Else
                'Si MensajesMaxChars es igual a cero no se trunca el mensaje
                If Fcn_MensajesMaxChars > 0 And (MensajeOrg2.Length > Fcn_MensajesMaxChars) Then MensajeOrg2 = MensajeOrg2.Substring(0, Fcn_MensajesMaxChars)

                ' Update forces an immediate repaint so the label changes even while the caller
                ' keeps the UI thread busy.
                If (ModoVs = 2) Or (ModoVs = 3) Or (ModoVs = 7) Or (ModoVs = 8) Or AppContext.AppConfig.LeerModoDebug = 1 Then
                    If StatusLabel IsNot Nothing Then   'Si hay StatusLabel
                        StatusLabel.Text = MensajeOrg2
                        StatusLabel.Update()
                    End If
                End If
                If (ModoVs = 4) Or (ModoVs = 6) Or (ModoVs = 7) Or (ModoVs = 8) Or AppContext.AppConfig.LeerModoDebug = 1 Then
                    If RichTextBox IsNot Nothing Then
                        With RichTextBox                        'Mostrar mensaje
                            ' Each line is stamped with the time to the millisecond, for example
                            ' 14:03:07.250, between Cls_General's two separators.
                            .AppendText(Tiempo.ToString("HH:mm:ss.fff") & Cls_General.sSeparador & MensajeOrg2 & Cls_General.sSeparador2)
                            .SelectionStart = .TextLength
                            .ScrollToCaret()
                            .Update()
                        End With
                        Fcn_MensajesNum += 1
                    End If
                End If
                If (ModoVs = 5) Or (ModoVs = 6) Or (ModoVs = 7) Or AppContext.AppConfig.LeerModoDebug = 1 Then      'Si mensaje debug
                    If RichTextBoxEx IsNot Nothing Then
                        MensajeEx2 = MensajeEx
                        ' An empty extended message falls back to the already truncated main
                        ' message.
                        If MensajeEx2 = "" Then MensajeEx2 = MensajeOrg2
                        With RichTextBoxEx
                            ' Unlike the main box, the text is rebuilt by concatenating onto .Text
                            ' rather than appended.
                            .Text = .Text & Tiempo.ToString("HH:mm:ss.fff") & Cls_General.sSeparador & MensajeEx2 & Cls_General.sSeparador2
                            .SelectionStart = .TextLength
                            .ScrollToCaret()
                            .Update()
                        End With
                        Fcn_MensajesExNum += 1
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Correo"
    ''' <summary>
    ''' Matches the input against the pattern stored in Cls_General. Regex.IsMatch throws on a
    ''' Nothing input.
    ''' </summary>
    Public Function Fcn_EmailValidar(sMail As String) As Boolean
        Dim sPatron As String = Cls_General.sFcn_MailPatron 'Patrón a buscar
        If (Regex.IsMatch(sMail, sPatron)) Then Fcn_EmailValidar = True Else Fcn_EmailValidar = False
    End Function
#End Region

#Region "Fcn Formatear Tamaño"
    ''' <summary>
    ''' SizeLong takes priority. Only when it is 0 is SizeString parsed with CLng, so a zero size
    ''' must come through the string. Example: 1536 falls in the KB band, 1536/1024 = 1.5, giving
    ''' "1.50 KB". 1048000 gives 1023.44 KB, which reaches 1000 and is reported as "1 MB".
    ''' </summary>
    Public Function Fcn_FrmFileSize(SizeString As String, Optional SizeLong As Int64 = 0) As String
        Dim Bytes As Int64 = 0
        Dim Size As String = ""
        Dim B As Int32 = 1
        Dim KB As Int32 = 1024
        Dim MB As Int32 = 1048576
        Dim GB As Int32 = 1073741824
        Dim TB As Int64 = 1099511627776
        Dim PB As Int64 = 1125999906842624
        ' A negative byte count matches no Case, and neither does a value at or above PB, so Size
        ' stays "".
        If SizeLong = 0 Then
            Bytes = CLng(SizeString)
        Else
            Bytes = SizeLong
        End If
        Select Case Bytes
            Case 0 To KB - 1
                ' Counts of 1000 to 1023 bytes report "1 KB". Below that the raw count is used,
                ' with "byte" for 0 and 1.
                If CDbl(Fcn_checkIfValueIsDecimal(CStr(Bytes / B))) >= 1000 Then
                    Size = "1 KB"
                Else
                    Size = CStr(Bytes / 1) + IIf(Bytes > 1, " bytes", " byte")
                End If
            Case KB To MB - 1
                If CDbl(Fcn_checkIfValueIsDecimal(CStr(Bytes / KB))) >= 1000 Then
                    Size = "1 MB"
                Else
                    Size = Fcn_checkIfValueIsDecimal(CStr(Bytes / KB)) & " KB"
                End If
            Case MB To GB - 1
                If CDbl(Fcn_checkIfValueIsDecimal(CStr(Bytes / MB))) >= 1000 Then
                    Size = "1 GB"
                Else
                    Size = Fcn_checkIfValueIsDecimal(CStr(Bytes / MB)) & " MB"
                End If
            Case GB To TB - 1
                If CDbl(Fcn_checkIfValueIsDecimal(CStr(Bytes / GB))) >= 1000 Then
                    Size = "1 TB"
                Else
                    Size = Fcn_checkIfValueIsDecimal(CStr(Bytes / GB)) & " GB"
                End If
            Case TB To PB - 1
                If CDbl(Fcn_checkIfValueIsDecimal(CStr(Bytes / TB))) >= 1000 Then
                    Size = "1 PB"
                Else
                    Size = Fcn_checkIfValueIsDecimal(CStr(Bytes / TB)) & " TB"
                End If
        End Select
        Fcn_FrmFileSize = Size
    End Function

    ''' <summary>
    ''' Converts the text to Double with current-culture parsing and returns it with two decimals.
    ''' For example, "1.5" becomes "1.50" in an invariant-style culture. Text that is not numeric
    ''' makes CDbl throw.
    ''' </summary>
    Public Function Fcn_checkIfValueIsDecimal(value As String) As String
        Dim resultado As Double
        Dim retorno As String
        If value.Contains("-") Then
            resultado = CDbl(value)
        Else
            resultado = CDbl(value)
        End If
        retorno = resultado.ToString("F2")
        Return retorno
    End Function
#End Region

#Region "Fcn FormatBytes"

    ''' <summary>
    ''' Values from 1024 up to 1073741823 are shown in KB, for example 2048 gives "2.00 KB". Values
    ''' from 0 to 1023 are shown as Bytes. Anything else, including negatives, 1073741824 and above,
    ''' or fractions between 1023 and 1024, returns "".
    ''' </summary>
    Public Function Fcn_FormatBytes(bytes As Double) As String    'Cambié el Double por String
        Dim resultado As Double
        If (bytes >= 1024 And bytes <= 1073741823) Then
            resultado = bytes / 1024
            Return String.Format("{0:F2}", resultado) & " KB"
        ElseIf (bytes >= 0 And bytes <= 1023) Then
            resultado = bytes
            Return String.Format("{0:F2}", bytes) & " Bytes"
        Else
            Return ""
        End If
    End Function
#End Region

#Region "Fcn Centrar"
    Public Sub Fcn_FormCentra(Form As Form)
        Try
            Form.StartPosition = FormStartPosition.CenterParent
            ' Centres on the primary screen's working area, overriding CenterParent. An exception
            ' skips the remaining steps silently; with no helper object set the cursor is still reset.
            Form.Left = (Screen.PrimaryScreen.WorkingArea.Width - Form.Width) / 2
            Form.Top = (Screen.PrimaryScreen.WorkingArea.Height - Form.Height) / 2
            Form.BringToFront()
            Form.Refresh()
            ' Called late bound, so the object only needs a public Ejecutar member at run time.
            If ObjetoAuxiliar IsNot Nothing Then ObjetoAuxiliar.Ejecutar()
            Form.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub
#End Region

#End Region

#Region "Fcn .Net"

    ''' <summary>
    ''' While TimerProcesando is True, sleeps TimerSleep ms per pass and gives up with False once
    ''' the stopwatch reaches TimerMaximaEspera ms. A False flag returns True at once. In both cases
    ''' the flag is left True on exit, marking the next request as pending.
    ''' </summary>
    Public Function Fcn_TimerEspera(ByRef TimerProcesando As Boolean, TimerSleep As Int64, TimerMaximaEspera As Int64) As Object  'Timer especial para dar tiempo a llegar respuesta OK del servidor antes de pasar al siguiente
        Dim retorno As Boolean = True
        If TimerProcesando Then
            Dim TimerCronometro As New Stopwatch
            TimerCronometro = Stopwatch.StartNew 'Arrancamos el cronómetro.
            While TimerProcesando
                Threading.Thread.Sleep(CInt(TimerSleep))   'Cada x milisegundos compruebo si está proc..
                If Fcn_TimerMilliSec(TimerCronometro) >= TimerMaximaEspera Then
                    retorno = False
                    Exit While
                End If
            End While
        End If
        TimerProcesando = True
        Return retorno
    End Function

    ''' <summary>
    ''' The elapsed seconds are rounded by CLng, for example 1.6 s gives 2, and an unknown mode
    ''' returns 0. Mode 0 overwrites the caller's start time through ByRef.
    ''' </summary>
    Public Function Fcn_TimeDifSecs(Modo As Int32, ByRef Fecha_Inicial As DateTime, Fecha_Final As DateTime) As Int64    'Modo 0 pone la fecha inicial a la actual, modo 1 devuelve los segundos desde la fecha inicial, 2 es retorno de la diferencia entre fechas
        Dim span As TimeSpan
        Dim Ahora As DateTime = Now
        Dim Resultado As Double = 0
        Select Case Modo
            Case 0                  'Fecha inicial a fecha actual
                Fecha_Inicial = Now
                Resultado = 0
            Case 1                  'Segundos transcurridos desde la fecha inicial
                span = Ahora.Subtract(Fecha_Inicial)
                Resultado = span.TotalSeconds
            Case 2                  'Me devuelve la diferencia exacta de fechas en Fecha_Final
                span = Fecha_Final.Subtract(Fecha_Inicial)
                Resultado = span.TotalSeconds
            Case Else
        End Select
        Return CLng(Resultado)
    End Function

    ''' <summary>
    ''' TiempodeEspera is in whole seconds, and the rounded elapsed time can end the wait early:
    ''' with 1 it stops once more than 0.5 s has passed. Returns True when the condition was met and
    ''' False on a timeout. With TiempoEntreComprobaciones &lt;= 0 the loop spins without sleeping.
    ''' </summary>
    Public Function Fcn_SleepCon(ByRef Condicion As Boolean, TiempodeEspera As Int64, Optional TiempoEntreComprobaciones As Int32 = 100) As Object
        Fcn_SleepCon = True
        Dim Tiempo As DateTime
        ' Mode 0 stores the current time in Tiempo as the start of the wait.
        Fcn_TimeDifSecs(0, Tiempo, Nothing)
        Do
            If Condicion Then
                Exit Function
            ElseIf TiempoEntreComprobaciones > 0 Then
                Threading.Thread.Sleep(TiempoEntreComprobaciones)
            End If
        Loop Until Fcn_TimeDifSecs(1, Tiempo, Nothing) >= TiempodeEspera
        ' The final flag is returned, so a condition that became True during the last sleep still
        ' reports success.
        Fcn_SleepCon = Condicion
    End Function

    ''' <summary>
    ''' Busy-loops with no sleep until Timeout milliseconds pass or ExitProc is True, keeping a core
    ''' occupied for the whole wait.
    ''' </summary>
    Private Sub Fcn_SleepNoUI(ByRef ExitProc As Boolean, Timeout As Long)    'No utilizarla, la he hecho para no bloquear el interfaz del usuario y no he encontrado forma de hacerla funcionar
        Dim CronoTimer As New Stopwatch
        CronoTimer.Start()
        Do While CronoTimer.ElapsedMilliseconds < Timeout
            Try
                If ExitProc Then Exit Sub
            Catch ex As Exception
            End Try
        Loop
    End Sub

#Region "Timer"
    ''' <summary>
    ''' Mode 1 stops and restarts the stopwatch, mode 2 only stops it, and other modes do nothing.
    ''' The return value is always 0.
    ''' </summary>
    Public Function Fcn_Timer(ByRef TheTimer As Stopwatch, Modo As Int32) As Int64
        Try
            If Modo = 1 Or Modo = 2 Then
                If TheTimer IsNot Nothing Then
                    If TheTimer.IsRunning = True Then TheTimer.Stop()
                End If
                If Modo = 1 Then
                    ' Mode 1 counts again from zero. With mode 1, a Nothing TheTimer throws and the
                    ' exception is swallowed.
                    TheTimer.Restart()
                End If
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Returns 0 for Nothing or a stopped stopwatch, even if time had accumulated. Callers such as
    ''' Fcn_TimerEspera therefore need a running stopwatch.
    ''' </summary>
    Public Function Fcn_TimerMilliSec(TheTimer As Stopwatch) As Int64
        Dim MilliSec As Int64 = 0
        Try
            If TheTimer IsNot Nothing Then
                If TheTimer.IsRunning = True Then MilliSec = TheTimer.ElapsedMilliseconds
            End If
        Catch ex As Exception
        End Try
        Return MilliSec
    End Function

#End Region

#Region "Mensajes"
    ''' <summary>
    ''' The overloads fill in defaults of black text, white background and regular weight, then
    ''' delegate to Fcn_RichTextBoxAddTextFormato.
    ''' </summary>
    Public Sub Fcn_RichTextBoxAddText(RichTextBox As System.Windows.Forms.RichTextBox, Text As String)
        Call Fcn_RichTextBoxAddTextFormato(RichTextBox, Text, Color.Black, Color.White, False)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(RichTextBox As System.Windows.Forms.RichTextBox, Text As String, BoolBold As Boolean)
        Call Fcn_RichTextBoxAddTextFormato(RichTextBox, Text, Color.Black, Color.White, BoolBold)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(RichTextBox As System.Windows.Forms.RichTextBox, Text As String, ForegroundColor As Color)
        Call Fcn_RichTextBoxAddTextFormato(RichTextBox, Text, ForegroundColor, Color.White, False)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(RichTextBox As System.Windows.Forms.RichTextBox, Text As String, ForegroundColor As Color, BoolBold As Boolean)
        Call Fcn_RichTextBoxAddTextFormato(RichTextBox, Text, ForegroundColor, Color.White, BoolBold)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(RichTextBox As System.Windows.Forms.RichTextBox, Text As String, ForegroundColor As Color, BackgroundColor As Color)
        Call Fcn_RichTextBoxAddTextFormato(RichTextBox, Text, ForegroundColor, BackgroundColor, False)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(RichTextBox As System.Windows.Forms.RichTextBox, Text As String, ForegroundColor As Color, BackgroundColor As Color, BoolBold As Boolean)
        Call Fcn_RichTextBoxAddTextFormato(RichTextBox, Text, ForegroundColor, BackgroundColor, BoolBold)
    End Sub
    ''' <summary>
    ''' Formats only the text just appended by selecting the range between the old and new
    ''' TextLength. Earlier text keeps its own font and colours.
    ''' </summary>
    Private Sub Fcn_RichTextBoxAddTextFormato(RichTextBox As System.Windows.Forms.RichTextBox, Text As String, ForegroundColor As Color, BackgroundColor As Color, BoolBold As Boolean)
        With RichTextBox
            Dim ip As Integer = .TextLength
            .AppendText(Text) 'Add text at the end
            Dim fin As Integer = .TextLength
            .Select(ip, fin - ip)
            If BoolBold Then
                ' Derives the bold or regular font from the control's base font. A new Font object
                ' is built on every call.
                .SelectionFont = New System.Drawing.Font(.Font, FontStyle.Bold)
            Else
                .SelectionFont = New System.Drawing.Font(.Font, FontStyle.Regular)
            End If
            .SelectionColor = ForegroundColor 'Set Text Color
            .SelectionBackColor = BackgroundColor 'Set Background Color
            ' Collapsing the selection leaves the caret at the start of the appended text, which
            ' ScrollToCaret then brings into view.
            .SelectionLength = 0
            .ScrollToCaret()
            .Refresh()
        End With
    End Sub

#End Region

#End Region

End Module
End Namespace
