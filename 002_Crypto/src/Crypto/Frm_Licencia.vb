' Collects licence details on a form, validates them, decrypts an optional serial and saves the
' results to shared licence data before a licence file is written. Each handler reads the form's
' controls through accessor functions and writes into AppState.LicenseModule.Data, which the other
' handlers and the file writer share. Serial decryption happens in two handlers under the same
' rule: LicenciaTexto is cleared first and is replaced only when decryption reports no error.
' Other handlers fill in the licence code for the selected version type, copy clipboard text into
' an admin field, and run admin actions by number.
Namespace Crypto
Partial Public Class Frm_Licencia
    Inherits Form

    ''' <summary>
    ''' Validation stops at the first failure, showing one message and returning before any licence
    ''' data is changed. The message id depends on whether Modo equals 1. For example, a two-letter
    ''' name passes the empty check but fails the under-three check.
    ''' </summary>
    Private Sub RunLicenseCheck(ByVal e As Object, ByVal o As EventArgs)

        Dim cls_resul As Cls_Codificacion.Cls_Codificar_General.EncodeStringByte
        Dim mensaje As String

        mensaje = ""

        ' Resets the result holder so that ErrorFcn and Texto from an earlier call cannot carry
        ' into this one.
        Cls_Codificacion.Cls_Codificar_General.Fcn_EncodeStringByteIni(cls_resul)

        ' Clears any message left from a previous attempt before the checks run.
        Fcn_Mensajes("", "", TipoMsg.Err, Nothing, Nothing, Nothing)

        If Len(GetLicenciaNombreTextBox(Me).Text) = 0 Then

            mensaje = StringResources.StringLookup.GetString(12636)
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                mensaje = StringResources.StringLookup.GetString(12716)
            End If

            Fcn_Mensajes(mensaje, mensaje, TipoMsg.Err, Nothing, Nothing, Nothing)
            Return

        End If

        If Len(GetLicenciaNombreTextBox(Me).Text) < 3 Then

            mensaje = StringResources.StringLookup.GetString(12778)
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                mensaje = StringResources.StringLookup.GetString(12888)
            End If

            Fcn_Mensajes(mensaje, mensaje, TipoMsg.Err, Nothing, Nothing, Nothing)
            Return

        End If

        If Len(GetLicenciaEmailTextBox(Me).Text) = 0 Then

            mensaje = StringResources.StringLookup.GetString(12980)
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                mensaje = StringResources.StringLookup.GetString(13058)
            End If

            Fcn_Mensajes(mensaje, mensaje, TipoMsg.Err, Nothing, Nothing, Nothing)
            Return

        End If

        If Not Fcn_EmailValidar(GetLicenciaEmailTextBox(Me).Text) Then

            mensaje = StringResources.StringLookup.GetString(13122)
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                mensaje = StringResources.StringLookup.GetString(13170)
            End If

            Fcn_Mensajes(mensaje, mensaje, TipoMsg.Err, Nothing, Nothing, Nothing)
            Return

        End If

        ' Once every check has passed, the shared data is overwritten field by field. TipoVersion
        ' stores the raw combo index, which is -1 when nothing is selected.
        AppState.LicenseModule.Data.Nombre = GetLicenciaNombreTextBox(Me).Text
        AppState.LicenseModule.Data.ContactEmail = GetLicenciaEmailTextBox(Me).Text
        AppState.LicenseModule.Data.TipoVersion = GetLicenciaTipoVersionComboBox(Me).SelectedIndex
        AppState.LicenseModule.Data.Codigo = GetLicenciaCodigoTextBox(Me).Text
        AppState.LicenseModule.Data.LicenciaTexto = ""

        ' A blank serial leaves LicenciaTexto empty. A failed decryption also leaves it empty
        ' instead of keeping stale text.
        If Trim(GetLicenciaSerieTextBox(Me).Text) <> "" Then

            CType(AppState.LicenseModule.Encryptor, Cls_Codificacion.Cls_Encriptar).Fcn_EncTDes_Decrypt(AppContext.AppConfig.ModeHolder.Modo, cls_resul, Trim(GetLicenciaSerieTextBox(Me).Text))

            If Not cls_resul.ErrorFcn Then
                AppState.LicenseModule.Data.LicenciaTexto = cls_resul.Texto
            End If

        End If

        ' Duracion is updated only when an entry is selected; otherwise it keeps its earlier
        ' value.
        If GetLicenciaDuracionComboBox(Me).SelectedIndex >= 0 Then
            AppState.LicenseModule.Data.Duracion = GetLicenciaDuracionComboBox(Me).SelectedIndex
        End If

        Licensing.LicenseRegistry.WriteLicenseFile(Nothing, Nothing, Nothing)

    End Sub

    Private Sub RefreshLicenseStatus(ByVal e As Object, ByVal o As EventArgs)

        Dim codigo As String
        Dim mensaje As String
        Dim indice As Integer
        Dim fecha As Date

        codigo = ""
        fecha = Date.MinValue

        ' The code is recomputed only when the module says activation is needed.
        If Not AppState.LicenseModule.IsActivationNeeded Then Return

        AppState.LicenseModule.Data.TipoVersion = GetLicenciaTipoVersionComboBox(Me).SelectedIndex
        ' Takes the third element of LateBoundTarget as a collection and indexes it by the
        ' selected version type. ParseLicenseKey then receives that index and fills codigo, which
        ' is shown in the code box.
        indice = CInt(CType(AppState.LicenseModule.LateBoundTarget, Object())(2)(AppState.LicenseModule.Data.TipoVersion))

        AppState.LicenseModule.ParseLicenseKey(2, "", codigo, AppState.LicenseModule.Data.TipoVersion, indice, fecha, mensaje, 0)

        AppState.LicenseModule.Data.Codigo = codigo
        GetLicenciaCodigoTextBox(Me).Text = AppState.LicenseModule.Data.Codigo

        ' Lets the form process pending messages so the new code is painted at once.
        Application.DoEvents()

    End Sub

    Private Sub LoadLicenseText(ByVal e As Object, ByVal o As EventArgs)

        Dim cls_resul As Cls_Codificacion.Cls_Codificar_General.EncodeStringByte

        Cls_Codificacion.Cls_Codificar_General.Fcn_EncodeStringByteIni(cls_resul)

        ' Decryption is skipped entirely when the module reports an error is shown, so
        ' LicenciaTexto is left untouched.
        If AppState.LicenseModule.IsErrorShown Then Return

        AppState.LicenseModule.Data.LicenciaTexto = ""

        If Trim(GetLicenciaSerieTextBox(Me).Text) = "" Then Return

        CType(AppState.LicenseModule.Encryptor, Cls_Codificacion.Cls_Encriptar).Fcn_EncTDes_Decrypt(AppContext.AppConfig.ModeHolder.Modo, cls_resul, Trim(GetLicenciaSerieTextBox(Me).Text))

        If Not cls_resul.ErrorFcn Then
            AppState.LicenseModule.Data.LicenciaTexto = cls_resul.Texto
        End If

    End Sub

    Private Sub TrimLicenseText(ByVal e As Object, ByVal o As EventArgs)

        Dim String_Main_ As String

        Fcn_Mensajes("", "", TipoMsg.Err, Nothing, Nothing, Nothing)

        String_Main_ = Clipboard.GetText()

        ' Removes the last ten characters when the text is longer than ten. For example, 15
        ' characters keep the first 5, while text of ten or fewer is kept whole. The result is
        ' then upper-cased and trimmed.
        If Len(String_Main_) > 10 Then

            String_Main_ = Strings.Left(String_Main_, Len(String_Main_) - 10)

        End If

        GetAdminLicenciaMiBIOSCodigoTextBox(Me).Text = Trim(UCase(String_Main_))

    End Sub

    ''' <summary>
    ''' Both admin handlers call Fcn_LicenciaAdmin and differ only in the number passed.
    ''' </summary>
    Private Sub LicenseAdminOne(ByVal e As Object, ByVal o As EventArgs)
        Fcn_LicenciaAdmin(1)
    End Sub

    Private Sub LicenseAdminTwo(ByVal e As Object, ByVal o As EventArgs)
        Fcn_LicenciaAdmin(2)
    End Sub
End Class
End Namespace
