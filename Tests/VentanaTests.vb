Imports System.Reflection
Imports Crypto
Imports MH = AppContext.AppConfig.ModeHolder
Imports PS = AppContext.AppConfig.PathSettings

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Los trabajos de la ventana principal, por su propio código, hasta donde llega cada uno. Donde una
' cadena oculta nombra el miembro de una llamada tardía, el sustituto hace que esa llamada falle:
' esas pruebas comprueban que el trabajo se detiene allí.
Public Class VentanaTests
    Implements IDisposable

    Private ReadOnly Ventana As Frm_Codifica
    Private ReadOnly Opciones As String = Path.Combine(Path.GetTempPath(), "VentanaTests-" & Guid.NewGuid().ToString("N") & ".opc")

    Public Sub New()
        ' ModeHolder values are shared across tests, which is why parallel runs are disabled.
        ' Language 0 and priority 5 are set before the window is built and are restored in
        ' Dispose.
        MH.Idioma = 0 : MH.Prioridad = 5
        Ventana = New Frm_Codifica
        Llamar("LoadForm")
        PS.RutaArchivo2 = Opciones
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ExitConfirmed True lets Close skip the exit question. It is reset afterwards so the next
        ' test starts unconfirmed.
        PS.ExitConfirmed = True
        Ventana.Close()
        PS.ExitConfirmed = False
        MH.Idioma = 0 : MH.Prioridad = 5
        File.Delete(Opciones)
    End Sub

    ''' <summary>
    ''' Calls a form member by name through reflection, including non-public ones. Invoke wraps what
    ''' the member throws in TargetInvocationException, so rethrowing InnerException lets
    ''' Assert.Throws see the original exception type.
    ''' </summary>
    Private Function Llamar(Nombre As String, ParamArray Args() As Object) As Object
        Try
            Return GetType(Frm_Codifica).GetMethod(Nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Ventana, Args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    <Fact>
    Public Sub Opciones_SeGuardanYSeCarganIguales()
        ' These values differ from the defaults, and the defaults are restored before loading.
        ' Reading back 1 and 2 therefore proves they came from the options file.
        MH.Idioma = 1 : MH.Prioridad = 2
        Llamar("SaveOutputFile")
        MH.Idioma = 0 : MH.Prioridad = 5
        Llamar("CargarConfiguracion")
        Assert.Equal(1, MH.Idioma)
        Assert.Equal(2, MH.Prioridad)
        Assert.Equal(2, Ventana.Opc_GenPrioridadComboBox.SelectedIndex)
    End Sub

    <Fact>
    Public Sub Idioma_CambiaLosTitulosDeLaVentana()
        MH.Idioma = 1
        Llamar("ApplyModeLayout")
        Assert.Equal(StringResources.StringLookup.GetString(38792), Ventana.Text)
        Assert.Equal(StringResources.StringLookup.GetString(40418), Ventana.Opc_CodEstadoButton.Text)
        MH.Idioma = 0
        Llamar("ApplyModeLayout")
        Assert.Equal(StringResources.StringLookup.GetString(38742), Ventana.Text)
    End Sub

    <Fact>
    Public Sub Admin_TeclaMuestraElCuadro_YContrasenaErroneaLoCierra()
        Ventana.Show()
        ' The Return key shows the admin password box. A wrong password hides it again and leaves
        ' admin mode off.
        Llamar("OpcDetAdmin_KeyDown", Ventana, New KeyEventArgs(Keys.Return))
        Assert.True(Ventana.Opc_OpcDetAdminTextBox.Visible)
        Ventana.Opc_OpcDetAdminTextBox.Text = "no-es-la-clave"
        Llamar("OpcDetAdmin_Click", Ventana, EventArgs.Empty)
        Assert.False(Ventana.Opc_OpcDetAdminTextBox.Visible)
        Assert.False(AppContext.AppConfig.IsAdminMode)
    End Sub

    <Fact>
    Public Sub Cerrar_ConfirmadoNoPreguntaYCierra()
        PS.ExitConfirmed = True
        Ventana.Show()
        Ventana.Close()
        Assert.True(Ventana.IsDisposed)
    End Sub

    <Fact>
    Public Sub Carga_MuestraLaPrioridadLeida()
        MH.Prioridad = 2
        Dim Otra As New Frm_Codifica
        Try
            ' This second window is closed in Finally with ExitConfirmed set, so it is disposed
            ' without a prompt even if the assertion fails.
            GetType(Frm_Codifica).GetMethod("LoadForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Otra, Nothing)
            Assert.Equal(2, Otra.Opc_GenPrioridadComboBox.SelectedIndex)
        Finally
            PS.ExitConfirmed = True
            Otra.Close()
            PS.ExitConfirmed = False
        End Try
    End Sub

    <Fact>
    Public Sub Detener_DevuelveElCursorDesdeElHiloDeLaVentana()
        Ventana.Show()
        Ventana.Cursor = Cursors.WaitCursor
        Dim Hilo As Integer = -1
        ' The handler records which thread raised CursorChanged. The loop pumps messages for up to
        ' five seconds, then the test checks that the cursor was reset on the test thread, which
        ' owns the window.
        AddHandler Ventana.CursorChanged, Sub() Hilo = Threading.Thread.CurrentThread.ManagedThreadId
        Ventana.Fcn_Detener(0)
        Dim Limite = Now.AddSeconds(5)
        Do While Ventana.Cursor IsNot Cursors.Default AndAlso Now < Limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.Equal(Cursors.Default, Ventana.Cursor)
        Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, Hilo)
    End Sub

    <Fact>
    Public Sub Codificar_Escribir_Prioridad_Idioma_SeDetienenEnLaCadenaOculta()
        ' Assert.Throws returns the exception. Its message contains "#30062", the text GetString
        ' gives for id 30062, which shows where Fcn_Codificar stopped.
        Assert.Contains("#30062", Assert.Throws(Of MissingMemberException)(Sub() Llamar("Fcn_Codificar")).Message)
        ' Setting Text runs the form's change handling, and that is what throws here.
        Assert.Contains("#39022", Assert.Throws(Of MissingMemberException)(Sub() Ventana.Opc_CodOrigenRichTextBox.Text = "Hola").Message)
        Assert.Throws(Of MissingMemberException)(Sub() Ventana.Opc_GenPrioridadComboBox.SelectedIndex = 3)
        Assert.Throws(Of MissingMemberException)(Sub() Ventana.Opc_CodConfIdiomaComboBox.SelectedIndex = 1)
    End Sub
End Class
