' Prepares the encoding form and starts or stops an encoding run. LoadForm sets language, program
' paths, the license and about dialogs, processing priority, the tooltip and a new Encode engine
' with default options, then mirrors those options into the combo boxes. OnToggleRequested checks
' AppConfig.PathSettings.Procesando and either stops through Fcn_Detener(1) or starts through
' Fcn_Iniciar. Fcn_Iniciar sends file origins to EncodeFromFile and every other origin straight to
' Fcn_Codificar, on a new thread or inline. Starting relies on the _encode object that LoadForm
' creates, so LoadForm must run first.
Imports System.Threading
Imports Cls_Codificacion.Cls_Codificar_General
Imports AppContext
Imports AppState
Imports StringResources
Imports PriorityHelpers
Imports Document.Io
Imports Licensing

Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

#Region "Variables Privadas"
#End Region

#Region "Eventos dependientes del formulario"

#Region "Inicializar el Formulario"

    ''' <summary>
    ''' Resets the language index to its default and calls InitializeLanguage before anything reads
    ''' AppConfig.ModeHolder.Idioma, since the title, path, option and error-text choices below all
    ''' branch on that value.
    ''' </summary>
    Private Sub LoadForm()
        Dim _Enum As Mdl_Cadenas.EncodeArray
        Dim _TS As String
        Dim _Prioridad As Integer
        Dim _Priority As ThreadPriority
        Dim _PriorityProcess As ProcessPriorityClass
        Dim _InfoX As String

        Try
            AppConfig.ModeHolder.IdiomaIndice = AppConfig.IdiomaIndiceDefault
            InitializeLanguage()

            ' Ruta1 and RutaBase come from GetProgramPath with modes 1 and 2; RutaBase must be set
            ' first because the four file paths are built by appending resource strings to it.
            AppConfig.PathSettings.Ruta1 = DocumentFileHelper.GetProgramPath(AppConfig.ModeHolder.Idioma, 1, Nothing, Nothing, Nothing)
            AppConfig.PathSettings.RutaBase = DocumentFileHelper.GetProgramPath(AppConfig.ModeHolder.Idioma, 2, Nothing, Nothing, Nothing)
            AppConfig.PathSettings.RutaArchivo1 = AppConfig.PathSettings.RutaBase & StringLookup.GetString(38654)
            AppConfig.PathSettings.RutaArchivo2 = AppConfig.PathSettings.RutaBase & StringLookup.GetString(38668)
            AppConfig.PathSettings.RutaArchivo3 = AppConfig.PathSettings.RutaBase & StringLookup.GetString(38692)
            AppConfig.PathSettings.RutaArchivo4 = AppConfig.PathSettings.RutaBase & StringLookup.GetString(38716)

            LicenseModule.LicenseForm = New Frm_Licencia
            Me.Frm_AcercaDe = New Frm_AcercaDe

            Me.Text = StringLookup.GetString(38742)
            ' Language 1 replaces the default title set just above.
            If AppConfig.ModeHolder.Idioma = 1 Then
                Me.Text = StringLookup.GetString(38792)
            End If

            Me.ControlBox = True
            Me.MaximizeBox = False
            Me.MinimizeBox = True
            Me.ShowInTaskbar = True

            GetLicenciaAcercaDeEmpresaLabel(LicenseModule.LicenseForm).Text = AppConfig.TextoEmpresa
            GetLicenciaCopyLabel(LicenseModule.LicenseForm).Text = AppConfig.TextoCopyright
            LicenseModule.LicenseForm.ControlBox = False
            LicenseModule.LicenseForm.Visible = False

            GetAcercaDeCopyLabel(Me.Frm_AcercaDe).Text = AppConfig.TextoCopyright
            GetAcercaDeProgramaDefLabel(Me.Frm_AcercaDe).Text = AppConfig.TextoPrograma
            GetAcercaDeVersionDefLabel(Me.Frm_AcercaDe).Text = AppConfig.TextoVersion
            Me.Frm_AcercaDe.ControlBox = False

            '=== Prioridad de Procesamiento ====================================================
            PriorityUtilities.ReadPriorities(AppConfig.ModeHolder.Idioma, 0, _Prioridad, _Priority, _PriorityProcess, _InfoX)

            ' PrioridadInicial keeps the priority read at startup, while ModeHolder.Prioridad
            ' holds the current one; both start equal.
            AppConfig.PathSettings.PrioridadInicial = _Prioridad
            AppConfig.ModeHolder.Prioridad = _Prioridad
            AppConfig.PathSettings.Contador = 0
            AppConfig.PathSettings.Actualizando = 0

            ApplyPriority(AppConfig.ModeHolder.Idioma, 0, AppConfig.ModeHolder.Prioridad)

            ' Actualizando is 1 only while this code assigns the priority index and returns to 0
            ' afterwards, marking the assignment as coming from here; the priority value is used
            ' directly as the combo index.
            AppConfig.PathSettings.Actualizando = 1
            GetOpcGenPrioridadComboBox(Me).SelectedIndex = AppConfig.ModeHolder.Prioridad
            AppConfig.PathSettings.Actualizando = 0

            InitializeOptions()

            '== Tooltip ============================================================================
            GetGenToolTip(Me).ToolTipTitle = ""
            GetGenToolTip(Me).UseFading = True
            GetGenToolTip(Me).UseAnimation = True
            GetGenToolTip(Me).IsBalloon = True
            GetGenToolTip(Me).ShowAlways = True
            GetGenToolTip(Me).AutoPopDelay = 5000
            GetGenToolTip(Me).InitialDelay = 1000
            GetGenToolTip(Me).ReshowDelay = 500
            GetGenToolTip(Me).IsBalloon = True

            '=== Inicializar Variables =========================================================
            _encode = New Encode
            ' Action, origin and destination all start at 0, and the origin is also copied into
            ' PathSettings.InfoOrigen.
            _encode.Idioma = AppConfig.ModeHolder.Idioma
            _encode.InfoAccion = 0
            _encode.InfoOrigen = 0
            _encode.InfoDestino = 0

            AppConfig.PathSettings.InfoOrigen = _encode.InfoOrigen

            GetArchivoTextBox(Me).ReadOnly = True

            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoCod_Array, StringLookup.GetString(31590), 0)
            _encode.InfoCodificacion = _Enum.ValorEnum

            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoEnc_Array, StringLookup.GetString(31448), 0)
            _encode.InfoEncriptado = _Enum.ValorEnum

            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoCom_Array, StringLookup.GetString(31320), 0)
            _encode.InfoCompresion = _Enum.ValorEnum

            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoOfu_Array, StringLookup.GetString(31186), 0)
            _encode.InfoOfuscacion = _Enum.ValorEnum

            _encode.Obj_Clean = False

            ' The three rich text boxes are fetched through ControlHost.Invoke and handed to the
            ' engine for output, progress and error text; _formOptions shares the same error box.
            _encode.Texto_DestinoObj = CType(ControlHost.Invoke(GetDestinoRichTextBox(Me), Nothing), RichTextBox)
            _encode.MensajesObj = CType(ControlHost.Invoke(GetDestinoProcesoRichTextBox(Me), Nothing), RichTextBox)
            _encode.ErrorMensajesObj = CType(ControlHost.Invoke(GetDestinoErrorMsgRichTextBox(Me), Nothing), RichTextBox)
            _formOptions.ErrorMensajesObj = _encode.ErrorMensajesObj

            '== Informacion de Opciones ====================================================================
            GetOpcCodConfIdiomaComboBox(Me).SelectedIndex = AppConfig.ModeHolder.IdiomaIndice
            GetInfoAccionComboBox(Me).SelectedIndex = _encode.InfoAccion
            GetInfoOriComboBox(Me).SelectedIndex = _encode.InfoOrigen
            GetInfoDesComboBox(Me).SelectedIndex = _encode.InfoDestino

            '== Informacion de Opciones ====================================================================
            Dim InfoCodificacion As Array = InfoCod_Array
            ' The reverse lookup passes Nothing and the engine's stored value and uses the
            ' returned Id as the combo index, so the combos show the defaults chosen above.
            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoCodificacion, Nothing, _encode.InfoCodificacion)
            GetInfoCodComboBox(Me).SelectedIndex = _Enum.Id

            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoEnc_Array, Nothing, _encode.InfoEncriptado)
            GetInfoEncComboBox(Me).SelectedIndex = _Enum.Id

            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoCom_Array, Nothing, _encode.InfoCompresion)
            GetInfoComComboBox(Me).SelectedIndex = _Enum.Id

            _Enum = Mdl_Cadenas.Fcn_EnumArray(AppConfig.ModeHolder.Idioma, InfoOfu_Array, Nothing, _encode.InfoOfuscacion)
            GetInfoOfuComboBox(Me).SelectedIndex = _Enum.Id

            ' The password box is enabled only when encryption is not at index 0; with index 0 it
            ' stays disabled.
            GetContrasenaTextBox(Me).Enabled = CBool(IIf(GetInfoEncComboBox(Me).SelectedIndex = 0, False, True))

            ApplyModeLayout()
            CreateProgramFolder()
            RunPrimaryStartup()

            ' The license file must be read before LicenseType is tested below.
            LicenseRegistry.ReadLicenseFile(Nothing, _encode.MensajesObj, Nothing)
            ShowLicenseState()

            ' For any non-zero license type the origin entry at index 2 is removed.
            If LicenseModule.LicenseType <> 0 Then GetInfoOriComboBox(Me).Items.RemoveAt(2)

            If LicenseModule.LicenseType = 0 Then
                _TS = StringLookup.GetString(32850)
                If AppConfig.ModeHolder.Idioma = 1 Then _TS = StringLookup.GetString(38846)
                ' With license type 0 the language-specific entry is added only when fewer than
                ' three items exist, so repeated loads do not duplicate it, and the origin file
                ' button is enabled.
                If GetInfoOriComboBox(Me).Items.Count < 3 Then
                    GetInfoOriComboBox(Me).Items.Add(_TS)
                End If
                GetOrigenArchivoButton(Me).Enabled = True
            End If

            '=== Actualizar Modulo
            If Not Cls_Remotes.Rfl_Remote.Rfl_IsUpdate And CStr(AppConfig.ModeHolder.ModoActualizacion) = StringLookup.GetString(38858) Then
                Fcn_Actualizar()
            End If

            ' Cargado becomes True only when every step above completed without an exception.
            AppConfig.PathSettings.Cargado = True

        Catch ex1 As ThreadAbortException
        Catch ex2 As Net.Sockets.SocketException
        Catch ex3 As ObjectDisposedException
        Catch ex4 As NullReferenceException
        Catch ex As Exception
            ' The four exception types caught above are swallowed silently; any other failure is
            ' recorded on the engine with error code 1 and a language-specific message, and
            ' Cargado stays unset.
            _encode.ErrorFcn = True
            _encode.ErrorExcp = ex
            _encode.ErrorCod = 1
            _encode.ErrorMensaje = StringLookup.GetString(38864)
            If AppConfig.ModeHolder.Idioma = 1 Then
                _encode.ErrorMensaje = StringLookup.GetString(38946)
            End If
        End Try
    End Sub

#End Region

#Region "Iniciar y Detener el Proceso"

    ''' <summary>
    ''' Procesando selects the action, so one control both starts and stops a run.
    ''' </summary>
    Private Sub OnToggleRequested(sender As Object, e As EventArgs)
        If AppConfig.PathSettings.Procesando Then
            Fcn_Detener(1)
        Else
            Fcn_Iniciar()
        End If
    End Sub

#End Region

#Region "Ejerce el Proceso de Codificacion - Encriptado - Compresion - Ofuscacion"

    '=== This methog determine the start procedures to run True/Async Codification
    Public Sub Fcn_Iniciar()
        Dim _Prioridad As Integer
        Dim _Priority As ThreadPriority
        Dim _PriorityProcess As ProcessPriorityClass
        Dim _InfoX As String

        ' Priority is re-read at each start, so a changed setting applies to this run and is kept
        ' as PrioridadActual.
        PriorityUtilities.ReadPriorities(AppConfig.ModeHolder.Idioma, 0, _Prioridad, _Priority, _PriorityProcess, _InfoX)
        AppConfig.PathSettings.PrioridadActual = _Prioridad

        LoadImageList()

        If AppConfig.ModoAsincrono Then
            ' The origin combo property named by resource string 39022 is read through CallByName;
            ' only the Archivo origin takes the file path, anything else encodes directly.
            If Not (CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringLookup.GetString(39022), CallType.Get) = InfoOri.Archivo) Then
                AppConfig.PathSettings.HiloCodificacion = New Thread(AddressOf Fcn_Codificar)
            Else
                AppConfig.PathSettings.HiloCodificacion = New Thread(AddressOf EncodeFromFile)
            End If

            ' PrioridadMaxima overrides the configured thread priority with Highest.
            If Not AppConfig.PrioridadMaxima Then
                AppConfig.PathSettings.HiloCodificacion.Priority = _Priority
            Else
                AppConfig.PathSettings.HiloCodificacion.Priority = ThreadPriority.Highest
            End If

            ' The thread is started and not joined, so Fcn_Iniciar returns while encoding
            ' continues on HiloCodificacion.
            AppConfig.PathSettings.HiloCodificacion.Start()
        Else
            ' Without ModoAsincrono the same choice runs on the calling thread, which blocks until
            ' encoding ends.
            If Not (CallByName(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), StringLookup.GetString(39022), CallType.Get) = InfoOri.Archivo) Then
                Fcn_Codificar()
            Else
                EncodeFromFile()
            End If
        End If
    End Sub

    '=== Codifica el Archivo de Origen
    Private Sub EncodeFromFile()
        ' The path is read from the file text box through ControlHost.Invoke and CallByName and
        ' stored on the engine before Fcn_Codificar runs, so the engine sees the current text.
        _encode.Archivo_Origen = CStr(CallByName(ControlHost.Invoke(GetArchivoTextBox(Me), Nothing), StringLookup.GetString(30062), CallType.Get))

        '=== Iniciar el Motor ================================================================================
        Fcn_Codificar()
    End Sub

#End Region

#End Region

End Class
End Namespace
