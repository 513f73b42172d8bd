Namespace Crypto
Partial Public Class Frm_Licencia
    Inherits Form

    ''' <summary>
    ''' Une los controles con sus manejadores y carga las tablas de la licencia.
    ''' </summary>
    Private Sub InitializeLicenseForm()
        ' Each AddHandler attaches once per call, so running this method a second time would make
        ' every event fire its handler twice.
        AddHandler Opc_LicenciaGuardarButton.Click, AddressOf RunLicenseCheck
        AddHandler Opc_LicenciaTipoVersionComboBox.SelectedIndexChanged, AddressOf RefreshLicenseStatus
        AddHandler Opc_LicenciaSerieTextBox.TextChanged, AddressOf LoadLicenseText
        AddHandler Opc_AdminLicenciaMiBIOSCodigoButton.Click, AddressOf TrimLicenseText
        AddHandler Opc_AdminLicenciaExtraerButton.Click, AddressOf LicenseAdminOne
        AddHandler Opc_AdminLicenciaGenerarButton.Click, AddressOf LicenseAdminTwo
        AddHandler Opc_AdminLicenciaUsoEspecialSerieComboBox.SelectedIndexChanged, AddressOf InitializeLicenseView
        AddHandler Opc_ProgramaComprarPictureBox.Click, AddressOf RefreshLicenseText
        AddHandler Opc_ProgramaComprarEngPictureBox.Click, AddressOf UpdateLicenseMessage
        AddHandler Opc_ProgramaComprarLinkLabel.Click, AddressOf ApplyLicenseStatus
        AddHandler Opc_LicenciaCerrarButton.Click, AddressOf ResetLicenseState
        ' The form's own FormClosing and Shown events are wired here, alongside the control
        ' events.
        AddHandler Me.FormClosing, AddressOf HandleFormClosing
        AddHandler Me.Shown, AddressOf HandleFormShown
        AddHandler Opc_AdminLicenciaTipoVersionCodigoComboBox.SelectedIndexChanged, AddressOf UpdateAdminDiasCodigo
        ' Runs only after every handler above is attached.
        AppState.LicenseModule.LoadLicenseMessages()
    End Sub

    ''' <summary>
    ''' Opción 1: separa el código del panel de administración en sus partes.
    ''' Opción 2: arma la serie del código con ParseLicenseKey(1, ...).
    ''' </summary>
    Private Function Fcn_LicenciaAdmin(Opcion As Integer) As Integer

        Dim codigo As String
        Dim cuerpo As String = ""
        Dim prefijo As String = ""
        Dim version As String = ""
        Dim dias As String = ""
        Dim serie As String = ""
        Dim fecha As String = ""
        Dim especial As String = ""
        Dim mensaje As String = ""
        Dim vence As DateTime
        Dim resultado As Integer

        ' Called with empty texts and no target controls before either option is handled.
        Fcn_Mensajes("", "", TipoMsg.Err, Nothing, Nothing, Nothing)
        ' Trim drops leading and trailing spaces before the code is split or used to build a
        ' serial.
        codigo = Trim(Me.Opc_AdminLicenciaCodigoTextBox.Text)

        If Opcion = 1 Then
            Me.Opc_AdminLicenciaStatusCodigoVLabel.Text = ""
            ' SplitLicenseKey muestra el error en Opc_AdminLicenciaStatusCodigoVLabel.
            resultado = AppState.LicenseModule.SplitLicenseKey(codigo, cuerpo, prefijo, version, dias, serie, fecha, especial, mensaje)
            ' Any nonzero result returns at once, so the program, version, days and BIOS boxes
            ' keep their earlier values.
            If resultado <> 0 Then Return resultado
            Me.Opc_AdminLicenciaProgramaCodigoTextBox.Text = prefijo
            ' The version becomes the selected index only when it is inside the list; for example,
            ' "3" with 3 items leaves the selection unchanged. CInt throws if version is not
            ' numeric.
            If CInt(version) < Me.Opc_AdminLicenciaTipoVersionCodigoComboBox.Items.Count Then
                Me.Opc_AdminLicenciaTipoVersionCodigoComboBox.SelectedIndex = CInt(version)
            End If
            ' Converting through CInt drops leading zeros, so "030" is shown as "30".
            Me.Opc_AdminLicenciaDiasCodigoTextBox.Text = CInt(dias).ToString()
            Me.Opc_AdminLicenciaBIOSCodigoTextBox.Text = serie
            Return resultado
        End If

        If Opcion = 2 Then
            fecha = ""
            ' The start date is passed only when every required mask position is filled; otherwise
            ' fecha stays "".
            If Me.Opc_AdminLicenciaFechaInicioSerieMaskedTextBox.MaskCompleted Then
                fecha = Me.Opc_AdminLicenciaFechaInicioSerieMaskedTextBox.Text
            End If
            ' Both outputs are cleared first, so a failed build shows no serial or validity left
            ' over from before.
            Me.Opc_AdminLicenciaSerieTextBox.Text = ""
            Me.Opc_AdminLicenciaValidezVLabel.Text = ""
            ' Val reads leading digits and gives 0 for text that is not numeric. For example, "15
            ' días" gives 15 and "abc" gives 0.
            resultado = AppState.LicenseModule.ParseLicenseKey(1, fecha, codigo, Me.Opc_AdminLicenciaTipoVersionCodigoComboBox.SelectedIndex, CInt(Val(Me.Opc_AdminLicenciaDiasCodigoTextBox.Text)), vence, mensaje, Me.Opc_AdminLicenciaUsoEspecialSerieComboBox.SelectedIndex)
            ' Green for a 0 result, red for any other value.
            Me.Opc_AdminLicenciaStatusSerieVLabel.ForeColor = If(resultado = 0, Color.Green, Color.Red)
            Me.Opc_AdminLicenciaStatusSerieVLabel.Text = mensaje
            If resultado = 0 Then
                ' ParseLicenseKey deja la serie cifrada en Opc_LicenciaSerieTextBox.
                Me.Opc_AdminLicenciaSerieTextBox.Text = Me.Opc_LicenciaSerieTextBox.Text
                ' Keeps the unencrypted code next to the encrypted serial.
                Me.Opc_LicenciaSerieSinEncriptarTextBox.Text = codigo
                ' The expiry date is formatted with the pattern held in string resource 14038.
                Me.Opc_AdminLicenciaValidezVLabel.Text = vence.ToString(StringResources.StringLookup.GetString(14038))
            End If
        End If

        ' With any Opcion other than 1 or 2, resultado keeps its default of 0.
        Return resultado

    End Function

End Class
End Namespace
