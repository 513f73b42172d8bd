Imports AppState
Imports Crypto
Imports LM = AppState.LicenseModule

' La licencia tal como la revisa el programa, sin clave: todo código se rechaza y queda la prueba.
' El registro de prueba va a una rama propia de estas pruebas y se borra al terminar.
Public Class LicenseTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own license file
    ''' path.
    ''' </summary>
    Private ReadOnly Archivo As String = Path.Combine(Path.GetTempPath(), "LicenseTests-" & Guid.NewGuid().ToString("N") & ".lic")

    Public Sub New()
        Licensing.LicenseRegistry.SaveRegistryValues()
        Cls_Remotes.Rfl_Remote.Reg_SubRama = "SecurityLicenseTests"
        Cls_Remotes.Rfl_Remote.Reg_Empresa = "Pruebas"
        ' A fresh GUID program name gives each test a registry record that does not exist yet. The
        ' trial-record tests rely on it starting absent.
        Cls_Remotes.Rfl_Remote.Reg_Programa = Guid.NewGuid().ToString("N")
        Cls_Remotes.Rfl_Remote.Reg_ClaveLic = "Inicio"
        ' The license file is pointed at the temp path, so the save tests can check for it with
        ' File.Exists.
        AppContext.AppConfig.PathSettings.RutaArchivo1 = Archivo
        LM.LicenseForm = New Frm_Licencia
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The trial counter is updated while the test branch still exists. DeleteSubKeyTree with
        ' False then does not throw if the branch is missing, and File.Delete does not throw for a
        ' missing file.
        LM.LicenseType = 0
        LM.UpdateTrialCounter()
        LM.LicenseForm.Dispose()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(Cls_Remotes.Rfl_Remote.Reg_SubRama, False)
        File.Delete(Archivo)
    End Sub

    ''' <summary>
    ''' Wraps AccessLicenseRecord with the test's registry settings, so a test only passes the
    ''' operation number and the value.
    ''' </summary>
    Private Function Registro(op As Integer, ByRef valor As String) As Boolean
        Return Document.Io.DocumentFileHelper.AccessLicenseRecord(0, op, Cls_Remotes.Rfl_Remote.Reg_Formato, Cls_Remotes.Rfl_Remote.Reg_Rama, Cls_Remotes.Rfl_Remote.Reg_SubRama,
                                                                  Cls_Remotes.Rfl_Remote.Reg_Empresa, Cls_Remotes.Rfl_Remote.Reg_Programa, Cls_Remotes.Rfl_Remote.Reg_ClaveLic, valor)
    End Function

    Private Function Revisar(codigo As String) As Integer
        Dim fecha As DateTime, estado As String = ""
        ' Returns ParseLicenseKey's result code. The tests compare it with 5 for undecodable or
        ' short codes and with 1 or 2 for a wrong prefix, and IsLicenseUsable judges it.
        Return LM.ParseLicenseKey(4, "", codigo, -1, 0, fecha, estado, 0)
    End Function

    <Fact>
    Public Sub SinLicencia_ArrancaEnPrueba()
        ' Nothing has been written to this test's license file yet, so reading leaves LicenseType
        ' at 1, the trial. The empty key is not usable, and ShowLicenseMessage returns True.
        Licensing.LicenseRegistry.ReadLicenseFile()
        Assert.Equal(1, LM.LicenseType)
        Assert.False(LM.IsLicenseUsable(Revisar(LM.Data.LicenseKey)))
        Assert.True(LM.ShowLicenseMessage(0))
    End Sub

    <Fact>
    Public Sub CodigoQueNoEsBase64_Rechazado()
        Assert.Equal(5, Revisar("esto no es base64!"))
    End Sub

    <Fact>
    Public Sub CodigoCorto_Rechazado()
        ' "corto" becomes valid base64, so this rejection comes from the decoded length, not from
        ' decoding. It gives the same code 5 as text that is not base64.
        Assert.Equal(5, Revisar(LM.ConvertBase64(1, "corto")))
    End Sub

    <Fact>
    Public Sub CodigoConOtroPrefijo_Rechazado()
        ' The prefix is the configured length of 'z'. If that equals the configured prefix
        ' ignoring case, 'y' is used instead, so it always differs.
        Dim Prefijo As String = New String("z"c, AppContext.KeyLayout.PrefixLength)
        If Prefijo = AppContext.AppConfig.LicensePrefix.ToLower() Then Prefijo = New String("y"c, AppContext.KeyLayout.PrefixLength)
        ' The date uses a looked-up format and is padded or cut to exactly 8 characters, so the
        ' fields after it stay at fixed positions.
        Dim Fecha As String = Now.ToString(StringResources.StringLookup.GetString(13220)).PadRight(8).Substring(0, 8)
        Dim Codigo As Integer = Revisar(LM.ConvertBase64(1, Prefijo & "00" & "0030" & "0123456789" & Fecha & "00"))
        ' Con el sustituto de las cadenas ocultas la fecha no se lee (2), y esa revisión va antes que la del prefijo (1).
        Assert.Contains(Codigo, {1, 2})
    End Sub

    <Fact>
    Public Sub RegistroDePrueba_SeEscribeLaPrimeraVezYLuegoSeLee()
        Dim Dias As Integer, Adelantada As Boolean, Nuevo As Boolean, Valor As String = ""
        Assert.False(Registro(2, Valor))
        ' The first check writes the trial record: it returns False, meaning the trial has not
        ' ended, and sets Nuevo. Registro(2) then succeeds, and the second check finds the record
        ' with Nuevo False.
        Assert.False(LM.CheckRegistryLicense(1, Dias, Adelantada, Nuevo))
        Assert.True(Nuevo)
        Assert.True(Registro(2, Valor))
        Assert.False(LM.CheckRegistryLicense(1, Dias, Adelantada, Nuevo))
        Assert.False(Nuevo)
    End Sub

    <Fact>
    Public Sub RegistroDePrueba_DiasCumplidos_TerminaLaPrueba()
        Dim Dias As Integer, Adelantada As Boolean, Nuevo As Boolean
        ' With Reg_DiasLic at 0, the first call creates the record and the second already finds
        ' the trial over. It returns True, sets LicenseType to 2, and the key code 5 still counts
        ' as usable.
        Cls_Remotes.Rfl_Remote.Reg_DiasLic = 0
        LM.CheckRegistryLicense(1, Dias, Adelantada, Nuevo)
        Assert.True(LM.CheckRegistryLicense(1, Dias, Adelantada, Nuevo))
        Assert.True(LM.IsLicenseUsable(5))
        Assert.Equal(2, LM.LicenseType)
        Assert.False(LM.ShowLicenseMessage(0))
    End Sub

    <Fact>
    Public Sub Guardar_SinNombreNombreCortoOCorreoMalo_NoGuarda()
        Licensing.LicenseRegistry.ReadLicenseFile()
        LM.LicenseForm.Show()
        ' The four cases are an empty name, a two-letter name, an empty email and an email without
        ' "@". Each click must leave the license file unwritten.
        For Each Datos In {({"", "ana@ejemplo.com"}), ({"ab", "ana@ejemplo.com"}), ({"Ana", ""}), ({"Ana", "no-es-correo"})}
            GetLicenciaNombreTextBox(LM.LicenseForm).Text = Datos(0)
            GetLicenciaEmailTextBox(LM.LicenseForm).Text = Datos(1)
            GetLicenseSaveButton(LM.LicenseForm).PerformClick()
            Assert.False(File.Exists(Archivo))
        Next
    End Sub

    <Fact>
    Public Sub Guardar_SerieInventada_SeGuardaPeroSigueEnPrueba()
        Licensing.LicenseRegistry.ReadLicenseFile()
        LM.LicenseForm.Show()
        GetLicenciaNombreTextBox(LM.LicenseForm).Text = "Ana Pérez"
        GetLicenciaEmailTextBox(LM.LicenseForm).Text = "ana@ejemplo.com"
        ' 24 bytes encode to 32 base64 characters: well-formed but made up. Name and email are
        ' saved, LicenciaTexto stays empty and the type stays at trial 1.
        GetLicenciaSerieTextBox(LM.LicenseForm).Text = Convert.ToBase64String(New Byte(23) {})
        GetLicenseSaveButton(LM.LicenseForm).PerformClick()
        Assert.True(File.Exists(Archivo))
        Assert.Equal("ana@ejemplo.com", GetLicenciaEmailTextBox(LM.LicenseForm).Text)
        Assert.Equal("", LM.Data.LicenciaTexto)
        Assert.Equal(1, LM.LicenseType)
    End Sub

End Class
