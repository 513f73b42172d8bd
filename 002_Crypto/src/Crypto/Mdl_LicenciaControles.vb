Namespace Crypto

''' <summary>
''' Controles del formulario de licencia que leen otros archivos.
''' </summary>
Friend Module Mdl_LicenciaControles

    ''' <summary>
    ''' Each function returns one control of the Frm_Licencia passed in, so other modules reach the
    ''' form's controls through this module; Form must not be Nothing.
    ''' </summary>
    Friend Function GetLicenciaNombreTextBox(Form As Frm_Licencia) As TextBox
        Return Form.Opc_LicenciaNombreTextBox
    End Function

    Friend Function GetLicenciaEmailTextBox(Form As Frm_Licencia) As TextBox
        Return Form.Opc_LicenciaEmailTextBox
    End Function

    ''' <summary>
    ''' Returns the same control as GetLicenseTypeVersionComboBox; its SelectedIndexChanged event
    ''' runs RefreshLicenseStatus.
    ''' </summary>
    Friend Function GetLicenciaTipoVersionComboBox(Form As Frm_Licencia) As ComboBox
        Return Form.Opc_LicenciaTipoVersionComboBox
    End Function

    ''' <summary>
    ''' This is the user-side code box, not Opc_AdminLicenciaCodigoTextBox, which is the box
    ''' Fcn_LicenciaAdmin reads.
    ''' </summary>
    Friend Function GetLicenciaCodigoTextBox(Form As Frm_Licencia) As TextBox
        Return Form.Opc_LicenciaCodigoTextBox
    End Function

    ''' <summary>
    ''' After ParseLicenseKey succeeds, Fcn_LicenciaAdmin copies this box's text into the admin
    ''' serial box.
    ''' </summary>
    Friend Function GetLicenciaSerieTextBox(Form As Frm_Licencia) As TextBox
        Return Form.Opc_LicenciaSerieTextBox
    End Function

    ''' <summary>
    ''' Returns Opc_AdminLicenciaUsoEspecialSerieComboBox. Its SelectedIndex is the last argument to
    ''' ParseLicenseKey, and its SelectedIndexChanged event runs InitializeLicenseView.
    ''' </summary>
    Friend Function GetLicenciaDuracionComboBox(Form As Frm_Licencia) As ComboBox
        Return Form.Opc_AdminLicenciaUsoEspecialSerieComboBox
    End Function

    ''' <summary>
    ''' Goes with Opc_AdminLicenciaMiBIOSCodigoButton, whose Click runs TrimLicenseText.
    ''' </summary>
    Friend Function GetAdminLicenciaMiBIOSCodigoTextBox(Form As Frm_Licencia) As TextBox
        Return Form.Opc_AdminLicenciaMiBIOSCodigoTextBox
    End Function

    ''' <summary>
    ''' This label belongs to Frm_Licencia, not to Frm_AcercaDe.
    ''' </summary>
    Friend Function GetLicenciaAcercaDeEmpresaLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_AcercaDeEmpresaLabel
    End Function

    ''' <summary>
    ''' The license form's own copy label, separate from the one GetAcercaDeCopyLabel returns.
    ''' </summary>
    Friend Function GetLicenciaCopyLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_LicenciaCopyLabel
    End Function

    Friend Function GetLicenseNameLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_LicenciaNombreLabel
    End Function

    Friend Function GetLicenseEmailLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_LicenciaEmailLabel
    End Function

    Friend Function GetLicenseTypeLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_LicenciaTipoLabel
    End Function

    Friend Function GetLicenseCodeLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_LicenciaCodigoLabel
    End Function

    Friend Function GetLicenseSerialLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_LicenciaSerieLabel
    End Function

    Friend Function GetLicenseValidityLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_LicenciaValidezLabel
    End Function

    ''' <summary>
    ''' The Click of this button runs RunLicenseCheck.
    ''' </summary>
    Friend Function GetLicenseSaveButton(Form As Frm_Licencia) As Button
        Return Form.Opc_LicenciaGuardarButton
    End Function

    ''' <summary>
    ''' The Click of this button runs ResetLicenseState.
    ''' </summary>
    Friend Function GetLicenseCloseButton(Form As Frm_Licencia) As Button
        Return Form.Opc_LicenciaCerrarButton
    End Function

    ''' <summary>
    ''' The Click of this label runs ApplyLicenseStatus.
    ''' </summary>
    Friend Function GetPurchaseLinkLabel(Form As Frm_Licencia) As Label
        Return Form.Opc_ProgramaComprarLinkLabel
    End Function

    ''' <summary>
    ''' The Click of this picture box runs RefreshLicenseText.
    ''' </summary>
    Friend Function GetLicensePurchasePictureBox(Form As Frm_Licencia) As PictureBox
        Return Form.Opc_ProgramaComprarPictureBox
    End Function

    ''' <summary>
    ''' The Click of this picture box runs UpdateLicenseMessage.
    ''' </summary>
    Friend Function GetLicensePurchaseEngPictureBox(Form As Frm_Licencia) As PictureBox
        Return Form.Opc_ProgramaComprarEngPictureBox
    End Function

    ''' <summary>
    ''' Returns the same control as GetLicenciaTipoVersionComboBox.
    ''' </summary>
    Friend Function GetLicenseTypeVersionComboBox(Form As Frm_Licencia) As ComboBox
        Return Form.Opc_LicenciaTipoVersionComboBox
    End Function

    ''' <summary>
    ''' Fcn_LicenciaAdmin sets and reads this combo's index, and its SelectedIndexChanged event runs
    ''' UpdateAdminDiasCodigo.
    ''' </summary>
    Friend Function GetLicenseAdminTypeVersionCodeComboBox(Form As Frm_Licencia) As ComboBox
        Return Form.Opc_AdminLicenciaTipoVersionCodigoComboBox
    End Function

End Module

End Namespace
