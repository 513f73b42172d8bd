Imports System.Threading
Imports System.Text.RegularExpressions
Namespace Cls_Codificacion
Public Module Mdl_General
    ''' <summary>
    ''' Every row holds six entries indexed by the Idiomas value, so a new language needs an entry
    ''' added to every row.
    ''' </summary>
    Public Idiomas_Array As Array() = {New Integer() {0, 1, 2, 3, 4, 5},
                                       New String() {"", "", "", "", "", ""},
                                       New String() {"Spanish", "English", "Catalan", "German", "Italian", "French"},
                                       New String() {"Spanish", "English", "Catalan", "German", "Italian", "French"},
                                       New Integer() {0, 1, 2, 3, 4, 5},
                                       New String() {"", "", "", "", "", ""},
                                       New String() {"", "", "", "", "", ""},
                                       New String() {"es", "en", "ca", "de", "it", "fr"},
                                       New String() {"Ningun Problema", "No hay problema", "Tot correcte", "Kein Problematy", "Tutti unito", "Tout le rejoindre"},
                                       New String() {"Sentencia no soportada", "Sentence not supported", "Sentencia no valida encara", "Setzt nicht unterstützt durch", "Frase non supporto", "Peine pas appui"}}
    '''<Resumen>
    ''' Longitud máxima de los Mensajes:
    ''' Si el Mensaje supera la longitud máxima, el mensaje será TRUNCADO.
    ''' Seleccionando 0, se desactiva la restricción. Mejor tenerla desactivada por si sospechamos que haya errores y quiero ver el mensaje completo.
    ''' </Resumen>
    Private Mensaje_LongitudMax As Integer = 0

    Private Property Var_Timer_FrmActiveExists As Object

    ''' <Resumen>
    ''' Guarda las diferentes opciones y propiedades de las Funciones META-Universales -FcnMeta_.....
    ''' </Resumen>
    Public Structure Opc_Funciones
        Public Mensaje As String            ' Mensaje a Mostrar
        Public ErrorFcn As Boolean          ' Indica si se produce Error en la Función-Presentación
        Public ErrorCod As Integer          ' Código del error
        Public ErrorExcp As Exception       ' Excepción producida (no necesaria)
        Public ErrorMensaje As String       ' Define el Mensaje que mostramos en caso de ERROR
        Public ErrorMensajesObj As RichTextBox       ' Define el Objeto Control a Mostrar si es distinto al normal
    End Structure
    Public Opc_Fcn As Opc_Funciones
    Public Fcn_MensajesNum As Integer = 0
    Public Fcn_MensajesExNum As Integer = 0
    ''' <summary>
    ''' Clears every field but keeps the target RichTextBox, so a reset does not lose where errors
    ''' are shown.
    ''' </summary>
    Public Sub Fcn_OpcFcnInit(ByRef Opc_Fcn As Opc_Funciones)
        Dim Aux_ErrorMensajesObj As RichTextBox = Opc_Fcn.ErrorMensajesObj
        Opc_Fcn = New Opc_Funciones
        Opc_Fcn.ErrorMensajesObj = Aux_ErrorMensajesObj
    End Sub
    '''<Resumen>
    '''<valor>Marca el error producido en Opc_Fcn y lo muestra en el RichTextBox de mensajes estándar</valor>
    '''<valor>(Idioma) Idioma (0-ESP, 1-ENG, ...)</valor>
    '''<valor>(ByRef Opc_Fcn As Opc_Funciones) Opciones de la función; ErrorMensajesObj es el control donde mostrar el error</valor>
    '''<valor>(Mensaje) Mensaje de error</valor>
    '''<valor>(ErrorExcp As Exception) Información del error que se produzca, o Nothing</valor>
    '''<valor>(ErrorExcpAnadir) Si se añade al mensaje el código y el texto de la excepción</valor>
    '''<valor>(MostrarMensaje) Si se debe mostrar el mensaje de error</valor>
    '''</Resumen>
    Public Function Fcn_OpcFcnError(ByVal Idioma As Integer, ByRef Opc_Fcn As Opc_Funciones, ByVal Mensaje As String, ByVal ErrorExcp As Exception, ByVal ErrorExcpAnadir As Boolean, ByVal MostrarMensaje As Boolean) As Boolean
        Dim Excp_Cod As Integer
        'Información del error producido
        Excp_Cod = Runtime.InteropServices.Marshal.GetHRForException(ErrorExcp)

        Opc_Fcn.ErrorFcn = True
        Opc_Fcn.ErrorMensaje = Mensaje
        ' The HRESULT and exception text are added only when requested and an exception was
        ' passed.
        If ErrorExcpAnadir And ErrorExcp IsNot Nothing Then Opc_Fcn.ErrorMensaje += vbCrLf & "Err Code: " & Excp_Cod & " " & ErrorExcp.ToString()
        'Mostramos el mensaje en el control estándar de mensajes
        If MostrarMensaje And Opc_Fcn.ErrorMensajesObj IsNot Nothing Then
            ' The displayed text is the plain Mensaje; the exception detail stays only in
            ' ErrorMensaje.
            WinFormsHelpers.UiHelpers.AppendLogToRichTextBox(Idioma, Opc_Fcn.ErrorMensajesObj, Mensaje, Nothing, True, True, False, False, Opc_Fcn)
        End If
        ' Always False, so a failing function can return this call's result directly.
        Return False
    End Function
    ''' <Resumen>
    ''' Gestiona la presentación del cuadro del ADMIN
    ''' </Resumen>
    Public Function Fcn_AdminTecla(ByVal Opc_OpcDetAdminLabel As Label, ByVal Opc_OpcDetAdminTextBox As TextBox, ByVal Opc_OpcDetAdminButton As Button, ByVal Opc_OpcDetAdminPictureBox As PictureBox, ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        'Botó configuració i administració
        Dim IIfBol As Boolean = IIf(e.KeyData = Config.AdminSettings.AdminKey, True, False)
        ' Any other key returns False and leaves the panel untouched.
        If Not IIfBol Then Fcn_AdminTecla = IIfBol : Exit Function

        ' Each admin key press toggles the label, text box and button together; the picture box is
        ' left as it is.
        Dim IIfVisible As Boolean = IIf(Opc_OpcDetAdminLabel.Visible, False, True)
        Opc_OpcDetAdminLabel.Visible = IIfVisible
        Opc_OpcDetAdminTextBox.Visible = IIfVisible
        Opc_OpcDetAdminButton.Visible = IIfVisible
        ' The entry is cleared on every toggle so earlier typing is never reused.
        Opc_OpcDetAdminTextBox.Text = ""
        Fcn_AdminTecla = IIfBol
    End Function
    ''' <Resumen>
    ''' Gestiona la presentación del cuadro del ADMIN
    ''' </Resumen>
    Public Function Fcn_Admin(ByVal Opc_OpcDetAdminLabel As Label, ByVal Opc_OpcDetAdminTextBox As TextBox, ByVal Opc_OpcDetAdminButton As Button, ByVal Opc_OpcDetAdminPictureBox As PictureBox) As Boolean
        'Botó configuració i administració
        Dim Opc_Password As String = Config.AdminSettings.AdminPassword
        ' The panel is hidden and access disabled before the check, so a wrong password leaves
        ' everything off; only a match turns access and the picture back on.
        Opc_OpcDetAdminLabel.Visible = False
        Opc_OpcDetAdminTextBox.Visible = False
        Opc_OpcDetAdminButton.Visible = False
        Opc_OpcDetAdminPictureBox.Visible = False
        AppGlobals.SharedState.IsEnabled = False
        ' Placeholders in the stored password are expanded: "-sc-" becomes "vb" and "-ssc-"
        ' becomes a backslash.
        Opc_Password = Opc_Password.Replace("-sc-", "vb")
        Opc_Password = Opc_Password.Replace("-ssc-", "\")

        ' The typed text is lowercased before comparing, so only a lowercase stored password
        ' (after the substitutions above) can ever match.
        If Opc_OpcDetAdminTextBox.Text.ToLower = Opc_Password Then
            AppGlobals.SharedState.IsEnabled = True
            Opc_OpcDetAdminPictureBox.Visible = True
        End If

        Fcn_Admin = AppGlobals.SharedState.IsEnabled
    End Function

    ''' <summary>
    ''' Gestiona los Mensajes / comunicaciones en los controles estándar.
    ''' </summary>
    ''' <param name="MensajeOrg"></param>
    ''' <param name="MensajeEx"></param>
    ''' <param name="ModoVs"></param>
    ''' <param name="StatusLabel"></param>
    ''' <param name="RichTextBox"></param>
    ''' <param name="RichTextBoxEx">Agregar Mensaje en el Control Standard existente "RichTextBoxEx"</param>
    ''' <Resumen>
    '''   <ModoVs></ModoVs>
    '''       <valor>0= no procesamos nada</valor>
    '''       <valor>1= procesa si el nivel de depuración es 1</valor>
    '''       <valor>2= actualizamos el StatusLabel</valor>
    '''       <valor>3= actualizamos el StatusLabel</valor>
    '''       <valor>4= añadimos al final del RichTextBox</valor>
    '''       <valor>5= añadimos al final del RichTextBoxEx</valor>
    '''       <valor>6= añadimos a ..4 y ..5</valor>
    '''       <valor>7= actualizamos ..2 y añadimos a ..4 y ..5</valor>
    '''       <valor>8= actualizamos ..2 y añadimos a ..4</valor>
    ''' </Resumen>
    Public Sub Fcn_Mensajes(ByVal MensajeOrg As String, ByVal MensajeEx As String, ByVal ModoVs As Integer, Optional ByVal StatusLabel As Label = Nothing, Optional ByVal RichTextBox As RichTextBox = Nothing, Optional ByVal RichTextBoxEx As RichTextBox = Nothing)
        ' One timestamp is taken up front so the status label and both boxes show the same time
        ' for this message.
        Dim MensajexEx As String, AhoraToMsg As DateTime = Date.Now()
        Dim MensajeOrgAux As String = MensajeOrg

        Try
            If ModoVs = 0 Then Exit Try
            ' When Level is 1, every target below is written whatever ModoVs is, and mode 1 is
            ' skipped entirely at any other level.
            If ModoVs = 1 And AppGlobals.SharedState.Level <> 1 Then Exit Try

            'Truncamos el Mensaje si supera la longitud máxima
            If Mensaje_LongitudMax > 0 And MensajeOrgAux.Length > Mensaje_LongitudMax Then
                MensajeOrgAux = MensajeOrgAux.Substring(0, Mensaje_LongitudMax)
            End If

            If ModoVs = 2 Or ModoVs = 3 Or ModoVs = 7 Or ModoVs = 8 Or AppGlobals.SharedState.Level = 1 Then
                If StatusLabel IsNot Nothing Then
                    StatusLabel.Text = MensajeOrgAux : StatusLabel.Update()
                End If
            End If

            If ModoVs = 4 Or ModoVs = 6 Or ModoVs = 7 Or ModoVs = 8 Or AppGlobals.SharedState.Level = 1 Then
                If RichTextBox IsNot Nothing Then
                    RichTextBox.AppendText(AhoraToMsg.ToString("HH:mm:ss") + " " + MensajeOrgAux + vbCrLf)
                    ' Moving the caret to the end before scrolling keeps the newest line visible;
                    ' Update repaints at once during long work.
                    RichTextBox.SelectionStart = RichTextBox.TextLength
                    RichTextBox.ScrollToCaret() : RichTextBox.Update()
                    ' Counters grow only when a line is actually written and are never reset in
                    ' this module.
                    Fcn_MensajesNum += 1
                End If
            End If
            If ModoVs = 5 Or ModoVs = 6 Or ModoVs = 7 Or AppGlobals.SharedState.Level = 1 Then
                If RichTextBoxEx IsNot Nothing Then
                    MensajexEx = MensajeEx
                    ' An empty MensajeEx falls back to the truncated original; a non-empty
                    ' MensajeEx is never truncated.
                    If MensajexEx = "" Then MensajexEx = MensajeOrgAux
                    ' Assigning Text rebuilds the whole content, so earlier per-run formatting in
                    ' this box is not kept.
                    RichTextBoxEx.Text = RichTextBoxEx.Text + AhoraToMsg.ToString("HH:mm:ss") + " " + MensajexEx + vbCrLf
                    RichTextBoxEx.SelectionStart = RichTextBoxEx.TextLength
                    RichTextBoxEx.ScrollToCaret() : RichTextBoxEx.Update()
                    Fcn_MensajesExNum += 1
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Function Fcn_EmailValidar(ByVal sMail As String) As Boolean
        ' The whole of sMail must match, in upper or lower case.
        Return Regex.IsMatch(sMail, "^[-0-9a-z.+_]+@[-0-9a-z.+_]+\.[a-z]{2,4}$", RegexOptions.IgnoreCase)
    End Function
    ''' <Resumen>
    ''' Convierte el tamaño en "bytes" de un archivo a formato amigable Bytes, Kb, Mb, Gb, Tb
    ''' </Resumen>
    Public Function Fcn_FrmFileSize(ByVal SizeString As String, Optional ByVal SizeLong As Long = 0) As String

        '  1 Terabyte(TB)=1024 GB, 1099511627776 bytes
        '  1 Gigabyte(GB)=1024 Mb, 1073741824 bytes
        '  1 Megabyte(Mb)=1024 Kb, 1048576 bytes
        '  1 Kilobyte(Kb)=1024 Bytes, 1024 bytes
        Dim NumBytes As Long = 0, h As String = ""
        Dim Unit_Byte As Integer = 1, Unit_Kb As Integer = 1024
        Dim Unit_Mb As Integer = 1048576, Unit_Gb As Integer = 1073741824
        Dim Unit_Tb As Long = 1099511627776, Unit_Pb As Long = 1125999906842624

        If SizeLong <> 0 Then
            NumBytes = SizeLong
        Else
            ' A non-numeric SizeString throws on this conversion; SizeLong takes precedence
            ' whenever it is non-zero.
            NumBytes = SizeString
        End If

        ' Negative sizes and sizes beyond the Tb range match no case and return an empty string.
        Select Case NumBytes
            Case 0 To Unit_Kb - 1
                'Bytes
                If Fcn_checkIfValueIsDecimal(NumBytes / Unit_Byte) >= 1000 Then h = "1Kb" : Exit Select
                ' Zero and one use the singular, so 0 shows as "0 Byte".
                h = CStr(NumBytes / 1) + IIf(NumBytes > 1, " Bytes", " Byte")
            Case Unit_Kb To Unit_Mb - 1
                'Kilobytes KB
                If Fcn_checkIfValueIsDecimal(NumBytes / Unit_Kb) >= 1000 Then h = "1Mb" : Exit Select
                h = Fcn_checkIfValueIsDecimal(NumBytes / Unit_Kb) & "Kb"
            Case Unit_Mb To Unit_Gb - 1
                'Megabytes MB
                If Fcn_checkIfValueIsDecimal(NumBytes / Unit_Mb) >= 1000 Then h = "1Gb" : Exit Select
                h = Fcn_checkIfValueIsDecimal(NumBytes / Unit_Mb) & "Mb"
            Case Unit_Gb To Unit_Tb - 1
                'Gigabytes GB
                If Fcn_checkIfValueIsDecimal(NumBytes / Unit_Gb) >= 1000 Then h = "1Tb" : Exit Select
                h = Fcn_checkIfValueIsDecimal(NumBytes / Unit_Gb) & "Gb"
            Case Unit_Tb To Unit_Pb - 1
                'Terabytes TB
                If Fcn_checkIfValueIsDecimal(NumBytes / Unit_Tb) >= 1000 Then h = "1Pb" : Exit Select
                h = Fcn_checkIfValueIsDecimal(NumBytes / Unit_Tb) & "Tb"
        End Select
        Return h
    End Function
    Public Function Fcn_checkIfValueIsDecimal(ByVal value As String) As String
        If value.Contains(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) Then
            ' "#.#" keeps at most one decimal and drops a trailing zero: 1.5 gives "1.5", 2.04
            ' gives "2".
            Return CDbl(value).ToString("#.#")
        Else
            Return CDbl(value).ToString("0")
        End If
    End Function
    ''' <Resumen>
    '''Formatea los bytes en formato legible para el usuario: bytes, KiB
    ''' </Resumen>
    Public Function Fcn_FormatBytes(ByVal bytes As Double) As String
        Dim magnitud As Double
        Dim resultado As String
        ' 1024 to 1073741823 bytes are shown in KiB: 1536 gives "1.50 KiB", 1048576 gives "1024.00
        ' KiB". Negatives, values between 1023 and 1024, and anything from 1 GiB up return an
        ' empty string.
        If (((bytes >= 1024) And (bytes <= 1073741823))) Then
            magnitud = (((bytes) / 1024))
            resultado = String.Format("{0:0.00}", magnitud) & " KiB"
        ElseIf (((bytes >= 0) And (bytes <= 1023))) Then
            magnitud = (bytes)
            resultado = String.Format("{0:0.00}", bytes) & " bytes"
        Else
            resultado = ""
        End If
        Return resultado
    End Function
    ''' <summary>
    ''' These values index the rows of Idiomas_Array.
    ''' </summary>
    Public Enum Idiomas As Integer
        ESP = 0 'Español - es
        ENG = 1 'Inglés - en
        English = 1
        CAT = 2
        ALE = 3
        ITA = 4
        FRA = 5
    End Enum
    Public Sub Fcn_FormCentra(ByVal Form As Form)
        'Código de inicio para centrar los Forms en la pantalla
        Try
            Form.StartPosition = FormStartPosition.CenterParent
            ' Position comes from the primary screen's working area, not the parent form.
            Form.Left = (Screen.PrimaryScreen.WorkingArea.Width - Form.Width) / 2
            Form.Top = (Screen.PrimaryScreen.WorkingArea.Height - Form.Height) / 2
            Form.BringToFront()
            Form.Refresh()

            ' Any exception here is swallowed and skips the cursor reset below.
            If Var_Timer_FrmActiveExists IsNot Nothing Then Var_Timer_FrmActiveExists.Stop()
            Form.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub
    ''' <Resumen>
    '''Nos permite realizar una Espera pasiva sin salir de la Sub y saltar a otras rutinas de mensajes, timers, etc.. para el MultiThreading
    ''' </Resumen>
    Public Function Fcn_TimerEspera(ByRef TimerProcesando As Boolean, ByVal TimerSleep As Long, ByVal TimerMaximaEspera As Long) As Object
        Dim Timer_Resultado As Boolean = True

        'Procesamos la Espera..
        If TimerProcesando Then
            Dim SysTime_StartNew As New Stopwatch

            SysTime_StartNew = Stopwatch.StartNew()
            While TimerProcesando
                Thread.Sleep(TimerSleep)

                ' Both TimerSleep and TimerMaximaEspera are milliseconds: sleeping 50 with a
                ' maximum of 1000 gives about 20 checks before returning False.
                If Fcn_TimerMilliSec(SysTime_StartNew) >= TimerMaximaEspera Then
                    Timer_Resultado = False
                    Exit While
                End If
            End While
        End If
        ' On every exit, including a timeout, the flag is set back to True, so the next call waits
        ' again until something clears it.
        TimerProcesando = True

        Return Timer_Resultado
    End Function
    Public Function Fcn_TimeDifSecs(ByVal Modo As Integer, ByRef Fecha_Inicial As Date, ByVal Fecha_Final As Date) As Long
        Dim FormatInfo = Globalization.CultureInfo.InvariantCulture
        Dim Fecha_Now As Date = Date.Now, m As Double = 0
        If Modo = 0 Then
            Fecha_Inicial = Date.Now : Fcn_TimeDifSecs = 0 : Exit Function
        End If
        If Modo = 1 Then m = Fecha_Now.Subtract(Fecha_Inicial).TotalSeconds
        If Modo = 2 Then m = Fecha_Final.Subtract(Fecha_Inicial).TotalSeconds
        ' The Double seconds are rounded to a Long: 1.6 s gives 2, 0.5 s gives 0.
        Fcn_TimeDifSecs = m
    End Function
    ''' <summary>
    ''' TiempodeEspera is in seconds, compared against the rounded result of Fcn_TimeDifSecs;
    ''' TiempoEntreComprobaciones is in milliseconds, and 0 makes the loop spin without sleeping.
    ''' </summary>
    Function Fcn_SleepCon(ByRef Condicion As Boolean, ByVal TiempodeEspera As Long, Optional ByVal TiempoEntreComprobaciones As Integer = 100)
        Dim FechaInicial As Date
        Dim returnValue

        Fcn_TimeDifSecs(0, FechaInicial, Nothing)
        Do
            ' The condition is tested before each sleep, so an already-true condition returns at
            ' once.
            If Condicion Then Exit Do
            If TiempoEntreComprobaciones > 0 Then Threading.Thread.Sleep(TiempoEntreComprobaciones)
        Loop Until Fcn_TimeDifSecs(1, FechaInicial, Nothing) >= TiempodeEspera
        returnValue = Condicion
        Fcn_SleepCon = returnValue
    End Function
    Private Sub Sub_SleepCon(ByRef Condicion As Boolean, ByVal Milliseconds As Long)
        Dim w As New Stopwatch

        w.Start()
        ' Spins without sleeping until Condicion is True or Milliseconds have elapsed.
        Do While w.ElapsedMilliseconds < Milliseconds
            Try
                If Condicion Then Exit Do
            Catch
            End Try
        Loop
    End Sub
    ''' <Resumen>
    ''' Gestiona la temporización para ejecutar las acciones de refresco de interface, mensajes, etc... que debemos ir mostrando..
    ''' </Resumen>
    Public Function Fcn_Timer(ByRef TheTimer As Stopwatch, ByVal Modo As Integer) As Long
        Try
            If Modo = TimerFcn.Iniciar Or Modo = TimerFcn.Parar Then
                If TheTimer IsNot Nothing AndAlso TheTimer.IsRunning Then TheTimer.Stop()
                ' Iniciar starts again from zero.
                If Modo = TimerFcn.Iniciar Then TheTimer.Restart()
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' NoDefinido leaves the stopwatch untouched in Fcn_Timer.
    ''' </summary>
    Public Enum TimerFcn As Integer
        NoDefinido = 0
        Iniciar = 1
        Parar = 2
    End Enum
    Public Function Fcn_TimerMilliSec(ByVal TheTimer As Stopwatch) As Long
        Dim TimerMilliSecs As Long = 0
        Try
            ' A stopped or missing stopwatch reads as 0, even if it had accumulated time.
            If TheTimer IsNot Nothing AndAlso TheTimer.IsRunning Then
                TimerMilliSecs = TheTimer.ElapsedMilliseconds
            End If
        Catch ex As Exception
        End Try
        Return TimerMilliSecs
    End Function
    Public Sub Fcn_RichTextBoxAddText(ByVal RichTextBox As RichTextBox, ByVal Text As String)
        Fcn_RichTextBoxAddTextAddFont(RichTextBox, Text, Drawing.Color.Black, Drawing.Color.White, False)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(ByVal RichTextBox As RichTextBox, ByVal Text As String, ByVal BoolBold As Boolean)
        Fcn_RichTextBoxAddTextAddFont(RichTextBox, Text, Drawing.Color.Black, Drawing.Color.White, BoolBold)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(ByVal RichTextBox As RichTextBox, ByVal Text As String, ByVal ForegroundColor As Color)
        Fcn_RichTextBoxAddTextAddFont(RichTextBox, Text, ForegroundColor, Drawing.Color.White, False)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(ByVal RichTextBox As RichTextBox, ByVal Text As String, ByVal ForegroundColor As Color, ByVal BoolBold As Boolean)
        Fcn_RichTextBoxAddTextAddFont(RichTextBox, Text, ForegroundColor, Drawing.Color.White, BoolBold)
    End Sub

    Public Sub Fcn_RichTextBoxAddText(ByVal RichTextBox As RichTextBox, ByVal Text As String, ByVal ForegroundColor As Color, ByVal BackgroundColor As Color)
        Fcn_RichTextBoxAddTextAddFont(RichTextBox, Text, ForegroundColor, BackgroundColor, False)
    End Sub
    Public Sub Fcn_RichTextBoxAddText(ByVal RichTextBox As RichTextBox, ByVal Text As String, ByVal ForegroundColor As Color, ByVal BackgroundColor As Color, ByVal BoolBold As Boolean)
        Fcn_RichTextBoxAddTextAddFont(RichTextBox, Text, ForegroundColor, BackgroundColor, BoolBold)
    End Sub
    Private Sub Fcn_RichTextBoxAddTextAddFont(ByVal RichTextBox As RichTextBox, ByVal Text As String, ByVal ForegroundColor As Color, ByVal BackgroundColor As Color, ByVal BoolBold As Boolean)
        ' The length is read before appending so only the new text is selected and styled.
        Dim prevTextLen = RichTextBox.TextLength

        RichTextBox.AppendText(Text)
        Dim newTextLen = RichTextBox.TextLength

        RichTextBox.Select(prevTextLen, newTextLen - prevTextLen)
        If BoolBold Then
            RichTextBox.SelectionFont = New Drawing.Font(RichTextBox.Font, FontStyle.Bold)
        Else
            RichTextBox.SelectionFont = New Drawing.Font(RichTextBox.Font, FontStyle.Regular)
        End If
        RichTextBox.SelectionColor = ForegroundColor : RichTextBox.SelectionBackColor = BackgroundColor
        ' Collapsing the selection leaves the caret at the start of the appended text, so the
        ' scroll shows where the new text begins.
        RichTextBox.SelectionLength = 0
        RichTextBox.ScrollToCaret() : RichTextBox.Refresh()
    End Sub
End Module
End Namespace
