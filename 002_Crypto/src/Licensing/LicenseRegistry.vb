' Reads and writes the license file at PathSettings.LicenseFilePath, and sets fixed values on the
' shared Rfl_Remote registry fields. Both file routines handle the file in the same order: a
' security header through Mdl_ArchivoSeguridad, then the license body through LicenseModule, with
' Document.Io.DocumentFileHelper.HasError as the shared error flag. Messages go through
' Fcn_Mensajes, and ModeHolder.Mode picks which string resource to show. Each path that completes
' ends with LicenseModule.RefreshLicenseStatus.
Imports System.IO
Imports Cls_Codificacion
Imports AppState
Imports AppContext.AppConfig

Namespace Licensing
Partial Module LicenseRegistry
    ''' <summary>
    ''' Sets fixed format, branch, sub-branch, company, program, key and day-count values on the
    ''' shared Rfl_Remote fields and reads nothing.
    ''' </summary>
    Public Function SaveRegistryValues()
        Crypto.Cls_Remotes.Rfl_Remote.Reg_Formato = 2
        Crypto.Cls_Remotes.Rfl_Remote.Reg_Rama = 4
        Crypto.Cls_Remotes.Rfl_Remote.Reg_SubRama = "PVTA"
        Crypto.Cls_Remotes.Rfl_Remote.Reg_Empresa = "EMPRESA DEMO"
        Crypto.Cls_Remotes.Rfl_Remote.Reg_Programa = "CLI"
        Crypto.Cls_Remotes.Rfl_Remote.Reg_ClaveLic = "LICENSE-KEY-PLACEHOLDER"
        Crypto.Cls_Remotes.Rfl_Remote.Reg_DiasLic = 30
    End Function
    ''' <summary>
    ''' Returns False only when the header or body read sets HasError. A missing file skips all
    ''' reading, still refreshes the status and returns True. The optional controls are passed
    ''' unchanged to Fcn_Mensajes as its message targets.
    ''' </summary>
    Public Function ReadLicenseFile(Optional EtiStatus As System.Windows.Forms.Label = Nothing, Optional TxtComentarios As System.Windows.Forms.RichTextBox = Nothing, Optional txtInformacion As System.Windows.Forms.RichTextBox = Nothing) As Boolean
        Dim FcnReturn As Boolean
        Dim I_Crc2 As Cls_Codificacion.Cls_Codificar_General.EncodeStringByte
        Dim Esta_bien As Boolean
        Dim ArchivoExiste As Boolean
        Dim Info_FlujoArchivo As System.IO.FileStream
        Dim Estatus_Txt As String
        Dim Mensaje_Txt As String

        Esta_bien = True
        ArchivoExiste = False
        ' I_Crc2 must be initialized here because the decryption call below returns its text and
        ' its ErrorFcn flag through it.
        Cls_Codificacion.Cls_Codificar_General.Fcn_EncodeStringByteIni(I_Crc2)
        If My.Computer.FileSystem.FileExists(PathSettings.LicenseFilePath) Then
            ArchivoExiste = True
        End If
        If ArchivoExiste Then
            Info_FlujoArchivo = New FileStream(PathSettings.LicenseFilePath, FileMode.OpenOrCreate, FileAccess.Read)
            ' The flag is cleared before the header read so that an earlier failure cannot abort
            ' this read. The same flag is checked again after the body read.
            Document.Io.DocumentFileHelper.HasError = False
            uRcHfV6cwUspnZ1iYO.Mdl_ArchivoSeguridad.DeserializeRecord(Info_FlujoArchivo)
            If Document.Io.DocumentFileHelper.HasError Then
                ' Mode 1 switches to an alternative message id; any other mode keeps the default
                ' one.
                Estatus_Txt = StringResources.StringLookup.GetString(44488) & PathSettings.LicenseFilePath
                If ModeHolder.Mode = 1 Then
                    Estatus_Txt = StringResources.StringLookup.GetString(44568) & PathSettings.LicenseFilePath
                End If
                ' Both read-failure paths report with level 6 and close the stream before
                ' returning False.
                Crypto.Mdl_General.Fcn_Mensajes(Estatus_Txt, Estatus_Txt, 6, EtiStatus, TxtComentarios, txtInformacion)
                Info_FlujoArchivo.Close()
                FcnReturn = False
                Return FcnReturn
            End If
            ' The body is read from wherever the header read left the stream position.
            LicenseModule.Data = LicenseModule.DeserializeLicenseData(Info_FlujoArchivo, EtiStatus, TxtComentarios, txtInformacion)
            If Document.Io.DocumentFileHelper.HasError Then
                Mensaje_Txt = StringResources.StringLookup.GetString(44488) & PathSettings.LicenseFilePath
                If ModeHolder.Mode = 1 Then
                    Mensaje_Txt = StringResources.StringLookup.GetString(44568) & PathSettings.LicenseFilePath
                End If
                Crypto.Mdl_General.Fcn_Mensajes(Mensaje_Txt, Mensaje_Txt, 6, EtiStatus, TxtComentarios, txtInformacion)
                Info_FlujoArchivo.Close()
                FcnReturn = False
                Return FcnReturn
            End If
            ' This is set once both reads succeed and before decryption, so it stays True even if
            ' decryption fails.
            LicenseModule.IsLicenseChecked = True
            ' An empty key is never decrypted. If decryption sets ErrorFcn, LicenseKey keeps the
            ' value read from the file.
            If LicenseModule.Data.LicenseKey <> "" Then
                LicenseModule.Encryptor.Fcn_EncTDes_Decrypt(ModeHolder.Mode, I_Crc2, LicenseModule.Data.LicenseKey)
                If Not I_Crc2.ErrorFcn Then
                    LicenseModule.Data.LicenseKey = I_Crc2.Texto
                End If
            End If
            ' A failure while closing is only reported at level 0, with the HResult and the full
            ' exception text as detail. It does not change the True result.
            Try
                Info_FlujoArchivo.Close()
            Catch ex As Exception
                Dim Mensaje_Error As String = StringResources.StringLookup.GetString(44636) & PathSettings.LicenseFilePath
                If ModeHolder.Mode = 1 Then
                    Mensaje_Error = StringResources.StringLookup.GetString(44718) & PathSettings.LicenseFilePath
                End If
                Crypto.Mdl_General.Fcn_Mensajes(Mensaje_Error, Mensaje_Error & StringResources.StringLookup.GetString(2614) & CStr(ex.HResult) & StringResources.StringLookup.GetString(308) & ex.ToString(), 0, EtiStatus, TxtComentarios, txtInformacion)
            End Try
        End If
        LicenseModule.RefreshLicenseStatus()
        FcnReturn = Esta_bien
        Return FcnReturn
    End Function
    ''' <summary>
    ''' Writes the header with arguments 12 and 1, then the body. Only when both writes succeed does
    ''' it mark the license as checked, close the stream, show the saved message and refresh the
    ''' status.
    ''' </summary>
    Public Sub WriteLicenseFile(Optional EtiStatus As System.Windows.Forms.Label = Nothing, Optional TxtComentarios As System.Windows.Forms.RichTextBox = Nothing, Optional txtInformacion As System.Windows.Forms.RichTextBox = Nothing)
        Dim flujo_Archivo As System.IO.FileStream
        Dim ArchivoLic As LicenseModule.LicenseData
        flujo_Archivo = New FileStream(PathSettings.LicenseFilePath, FileMode.OpenOrCreate, FileAccess.Write)
        ' Delimiter, branch and email come from the loaded LicenseModule.Data, and company and
        ' program come from ModeHolder. A write that follows ReadLicenseFile therefore keeps the
        ' loaded values.
        ArchivoLic.Delimiter = LicenseModule.Data.Delimiter
        ArchivoLic.CompanyName = ModeHolder.CompanyName
        ArchivoLic.ProgramName = ModeHolder.ProgramName
        LicenseModule.Data.ExpiryDate = LicenseModule.Data.ExpiryDate
        ArchivoLic.BranchName = LicenseModule.Data.BranchName
        ArchivoLic.Email = LicenseModule.Data.Email
        LicenseModule.Data.ExtraInfo = LicenseModule.Data.ExtraInfo
        LicenseModule.Data.ActivationCode = LicenseModule.Data.ActivationCode
        LicenseModule.Data.ProductCode = LicenseModule.Data.ProductCode
        LicenseModule.Data.SerialNumber = LicenseModule.Data.SerialNumber
        ' These text fields are always written empty.
        ArchivoLic.Remarks = ""
        ArchivoLic.Note = ""
        ArchivoLic.Username = ""
        ArchivoLic.Detail = ""
        ArchivoLic.Serial = ""
        ArchivoLic.Note = ""
        ' The remaining values are taken directly from LicenseForm controls, so that form must be
        ' available when this runs.
        ArchivoLic.ErrorText = LicenseModule.LicenseForm.Opc_LicenciaNombreTextBox.Text
        ArchivoLic.ContactEmail = LicenseModule.LicenseForm.Opc_LicenciaEmailTextBox.Text
        ArchivoLic.SelectedVersionIndex = LicenseModule.LicenseForm.Opc_LicenciaTipoVersionComboBox.SelectedIndex
        ArchivoLic.ComboIndex = LicenseModule.LicenseForm.Opc_AdminLicenciaUsoEspecialSerieComboBox.SelectedIndex
        ArchivoLic.Message = LicenseModule.LicenseForm.Opc_LicenciaCodigoTextBox.Text
        ArchivoLic.LicenseKey = ""
        ' The serial is trimmed. A box holding only whitespace leaves LicenseKey empty.
        If LicenseModule.LicenseForm.Opc_LicenciaSerieTextBox.Text.Trim() <> "" Then
            ArchivoLic.LicenseKey = LicenseModule.LicenseForm.Opc_LicenciaSerieTextBox.Text.Trim()
        End If
        ' ResultText is looked up in MessageTable by the current state and the mode.
        ArchivoLic.ResultText = GetTableEntry(LicenseModule.MessageTable, LicenseModule.CurrentState, ModeHolder.Mode)
        ' The header is written before the body, in the same order that ReadLicenseFile reads
        ' them.
        If uRcHfV6cwUspnZ1iYO.Mdl_ArchivoSeguridad.SerializeRecord(flujo_Archivo, 12, 1) Then
            If LicenseModule.SerializeLicenseData(flujo_Archivo, ArchivoLic, EtiStatus, TxtComentarios, txtInformacion) Then
                LicenseModule.IsLicenseChecked = True
                Try
                    flujo_Archivo.Close()
                Catch ex As Exception
                    Dim Mensaje_Error As String = StringResources.StringLookup.GetString(44636) & PathSettings.LicenseFilePath
                    If ModeHolder.Mode = 1 Then
                        Mensaje_Error = StringResources.StringLookup.GetString(44718) & PathSettings.LicenseFilePath
                    End If
                    Crypto.Mdl_General.Fcn_Mensajes(Mensaje_Error, Mensaje_Error & StringResources.StringLookup.GetString(2614) & CStr(ex.HResult) & StringResources.StringLookup.GetString(308) & ex.ToString(), 0, EtiStatus, TxtComentarios, txtInformacion)
                End Try
                ' Only modes 0 and 1 show a saved message; any other mode writes the file without
                ' one.
                If ModeHolder.Mode = 0 Then
                    Crypto.Mdl_General.Fcn_Mensajes(StringResources.StringLookup.GetString(44786) & PathSettings.LicenseFilePath, "", 0, EtiStatus, TxtComentarios, txtInformacion)
                ElseIf ModeHolder.Mode = 1 Then
                    Crypto.Mdl_General.Fcn_Mensajes(StringResources.StringLookup.GetString(44856) & PathSettings.LicenseFilePath, "", 0, EtiStatus, TxtComentarios, txtInformacion)
                End If
                LicenseModule.RefreshLicenseStatus()
            End If
        End If
    End Sub
End Module
End Namespace
