Namespace Crypto
Partial Public Class Frm_Codifica

    ' Nombres cortos que usa el codigo: cada uno devuelve el control Opc_ de la ventana
    Private ReadOnly Property Cbo_InfoAccion As ComboBox
        Get
            ' Fcn_Codificar copies this SelectedIndex into _encode.InfoAccion. With no selection,
            ' -1 is passed on as is.
            Return Opc_CodInfoAccionComboBox
        End Get
    End Property
    ''' <summary>
    ''' Cbo_InfoOri and InfoOriComboBox return the same combo, so a change made through either name
    ''' affects one control.
    ''' </summary>
    Private ReadOnly Property Cbo_InfoOri As ComboBox
        Get
            Return Opc_CodInfoOriComboBox
        End Get
    End Property
    ''' <summary>
    ''' Same control as Cbo_InfoOri.
    ''' </summary>
    Private ReadOnly Property InfoOriComboBox As ComboBox
        Get
            Return Opc_CodInfoOriComboBox
        End Get
    End Property
    ''' <summary>
    ''' Its index becomes _encode.InfoDestino and is also passed to UpdateCharacterCount after a
    ''' text or folder run.
    ''' </summary>
    Private ReadOnly Property Cbo_InfoDes As ComboBox
        Get
            Return Opc_CodInfoDesComboBox
        End Get
    End Property
    ''' <summary>
    ''' Same control as Cbo_InfoDes.
    ''' </summary>
    Private ReadOnly Property InfoDesComboBox As ComboBox
        Get
            Return Opc_CodInfoDesComboBox
        End Get
    End Property
    Private ReadOnly Property Cbo_InfoCod As ComboBox
        Get
            Return Opc_CodInfoCodComboBox
        End Get
    End Property
    ''' <summary>
    ''' Any index above 0 makes Fcn_Codificar require a non-blank password.
    ''' </summary>
    Private ReadOnly Property Cbo_InfoEnc As ComboBox
        Get
            Return Opc_CodInfoEncComboBox
        End Get
    End Property
    ''' <summary>
    ''' Its index becomes _encode.InfoCompresion.
    ''' </summary>
    Private ReadOnly Property Cbo_InfoCom As ComboBox
        Get
            Return Opc_CodInfoComComboBox
        End Get
    End Property
    ''' <summary>
    ''' The only property here whose target lacks the Opc_Cod prefix; the field name is
    ''' OfuInfoComboBox.
    ''' </summary>
    Private ReadOnly Property Cbo_InfoOfu As ComboBox
        Get
            Return OfuInfoComboBox
        End Get
    End Property
    ''' <summary>
    ''' Fcn_Codificar reads this index as the priority, but PrioridadAlta in the settings replaces
    ''' it with 6.
    ''' </summary>
    Private ReadOnly Property Cbo_OpcGenPrioridad As ComboBox
        Get
            Return Opc_GenPrioridadComboBox
        End Get
    End Property
    ''' <summary>
    ''' Same control as Cbo_OpcGenPrioridad.
    ''' </summary>
    Private ReadOnly Property OpcGen_Prioridad As ComboBox
        Get
            Return Opc_GenPrioridadComboBox
        End Get
    End Property
    ''' <summary>
    ''' Fcn_Codificar trims this text, so a password of spaces fails the password check.
    ''' </summary>
    Private ReadOnly Property Txt_Contrasena As TextBox
        Get
            Return Opc_CodContrasenaTextBox
        End Get
    End Property
    ''' <summary>
    ''' In a file batch, Fcn_Codificar overwrites this with each file's source path before reading
    ''' it.
    ''' </summary>
    Private ReadOnly Property Txt_Archivo As TextBox
        Get
            Return Opc_CodArchivoTextBox
        End Get
    End Property
    ''' <summary>
    ''' Receives each batch file's destination path, paired with Txt_Archivo.
    ''' </summary>
    Private ReadOnly Property Txt_DestinoArchivo As TextBox
        Get
            Return Opc_CodDestinoArchivoTextBox
        End Get
    End Property
    ''' <summary>
    ''' Fcn_Codificar takes Text from it for text sources and Rtf for folder sources, and clears its
    ''' selection after a text or folder run.
    ''' </summary>
    Private ReadOnly Property Txt_Origen As RichTextBox
        Get
            Return Opc_CodOrigenRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' Same control as Txt_Origen.
    ''' </summary>
    Private ReadOnly Property OrigenRichTextBox As RichTextBox
        Get
            Return Opc_CodOrigenRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' Fcn_Codificar hands this box to the codec as Texto_DestinoObj, so results appear here, and
    ''' its selection is cleared afterwards.
    ''' </summary>
    Private ReadOnly Property Txt_Destino As RichTextBox
        Get
            Return Opc_CodDestinoRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' Same control as Txt_Destino.
    ''' </summary>
    Private ReadOnly Property DestinoRichTextBox As RichTextBox
        Get
            Return Opc_CodDestinoRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' Given to the codec as MensajesObj; per-file progress lines are written here.
    ''' </summary>
    Private ReadOnly Property Txt_DestinoProceso As RichTextBox
        Get
            Return Opc_CodDestinoProcesoRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' Used as ErrorMensajesObj; input check errors and read failures are written here.
    ''' </summary>
    Private ReadOnly Property Txt_DestinoErrorMsg As RichTextBox
        Get
            Return Opc_CodDestinoErrorMsgRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' Same control as Txt_DestinoErrorMsg.
    ''' </summary>
    Private ReadOnly Property Destino_ErrorMsg As RichTextBox
        Get
            Return Opc_CodDestinoErrorMsgRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' Same control as Txt_DestinoErrorMsg.
    ''' </summary>
    Private ReadOnly Property DestinoErrorMsgRichTextBox As RichTextBox
        Get
            Return Opc_CodDestinoErrorMsgRichTextBox
        End Get
    End Property
    ''' <summary>
    ''' The property name has no Btn_ prefix, but the target field follows the Opc_Cod pattern.
    ''' </summary>
    Private ReadOnly Property Destino_ErrorCopy As Button
        Get
            Return Opc_CodDestinoErrorCopyButton
        End Get
    End Property
    ''' <summary>
    ''' UpdateCharacterCount fills this label after text and folder runs.
    ''' </summary>
    Private ReadOnly Property Lbl_DestinoBytesV As Label
        Get
            Return Opc_CodDestinoBytesVLabel
        End Get
    End Property
    ''' <summary>
    ''' Byte-count label on the source side.
    ''' </summary>
    Private ReadOnly Property OrigenBytesVLabel As Label
        Get
            Return Opc_CodOrigenBytesVLabel
        End Get
    End Property
    ''' <summary>
    ''' Fcn_Codificar disables it after each text or folder run, together with clearing the
    ''' selection.
    ''' </summary>
    Private ReadOnly Property Btn_OrigenDeleteSelected As Button
        Get
            Return Opc_CodOrigenDeleteSelectedButton
        End Get
    End Property
    ''' <summary>
    ''' Same button as Btn_OrigenDeleteSelected.
    ''' </summary>
    Private ReadOnly Property OrigenDeleteSelectedButton As Button
        Get
            Return Opc_CodOrigenDeleteSelectedButton
        End Get
    End Property
    ''' <summary>
    ''' Copy button on the source side.
    ''' </summary>
    Private ReadOnly Property OrigenCopyButton As Button
        Get
            Return Opc_CodOrigenCopyButton
        End Get
    End Property
    ''' <summary>
    ''' The field spells "to" in lowercase: Opc_CodOrigentoFileButton.
    ''' </summary>
    Private ReadOnly Property OrigenToFileButton As Button
        Get
            Return Opc_CodOrigentoFileButton
        End Get
    End Property
    ''' <summary>
    ''' Enabled after a text or folder run only when DestinoBytes is non-empty.
    ''' </summary>
    Private ReadOnly Property Btn_DestinoDecode As Button
        Get
            Return Opc_CodDestinoDecodeButton
        End Get
    End Property
    ''' <summary>
    ''' Follows the same DestinoBytes rule as the decode button.
    ''' </summary>
    Private ReadOnly Property Btn_DestinoCopy As Button
        Get
            Return Opc_CodDestinoCopyButton
        End Get
    End Property
    ''' <summary>
    ''' Target field uses lowercase "to"; it is enabled under the same DestinoBytes rule.
    ''' </summary>
    Private ReadOnly Property Btn_DestinoToFile As Button
        Get
            Return Opc_CodDestinotoFileButton
        End Get
    End Property
    ''' <summary>
    ''' Disabled after each text or folder run.
    ''' </summary>
    Private ReadOnly Property Btn_DestinoDeleteSelected As Button
        Get
            Return Opc_CodDestinoDeleteSelectedButton
        End Get
    End Property
    ''' <summary>
    ''' Same button as Btn_DestinoDeleteSelected.
    ''' </summary>
    Private ReadOnly Property DestinoDeleteSelectedButton As Button
        Get
            Return Opc_CodDestinoDeleteSelectedButton
        End Get
    End Property

End Class

''' <summary>
''' Accesos a los controles de Frm_Codifica por nombre (GetXxx(Me)): cada uno devuelve el control Opc_
''' </summary>
Friend Module Frm_CodificaControles

    ''' <summary>
    ''' Every function in this module dereferences Formulario, so passing Nothing throws
    ''' NullReferenceException. For the module to compile, each control field it reads must be
    ''' Friend or Public.
    ''' </summary>
    Friend Function GetArchivoLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodArchivoLabel
    End Function
    Friend Function GetArchivoTextBox(ByVal Formulario As Frm_Codifica) As TextBox
        Return Formulario.Opc_CodArchivoTextBox
    End Function
    Friend Function GetCodEstadoButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_CodEstadoButton
    End Function
    Friend Function GetContrasenaLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodContrasenaLabel
    End Function
    Friend Function GetContrasenaTextBox(ByVal Formulario As Frm_Codifica) As TextBox
        Return Formulario.Opc_CodContrasenaTextBox
    End Function
    Friend Function GetDestinoArchivoInfoLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodDestinoArchivoInfoLabel
    End Function
    Friend Function GetDestinoArchivoLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodDestinoArchivoLabel
    End Function
    Friend Function GetDestinoArchivoTextBox(ByVal Formulario As Frm_Codifica) As TextBox
        Return Formulario.Opc_CodDestinoArchivoTextBox
    End Function
    Friend Function GetDestinoCopyButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_CodDestinoCopyButton
    End Function
    Friend Function GetDestinoDecodeButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_CodDestinoDecodeButton
    End Function
    Friend Function GetDestinoDeleteSelectedButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_CodDestinoDeleteSelectedButton
    End Function
    Friend Function GetDestinoErrorMsgRichTextBox(ByVal Formulario As Frm_Codifica) As RichTextBox
        Return Formulario.Opc_CodDestinoErrorMsgRichTextBox
    End Function
    Friend Function GetDestinoErrorPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodDestinoErrorPanelLabel
    End Function
    Friend Function GetDestinoGeneradoPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodDestinoGeneradoPanelLabel
    End Function
    Friend Function GetDestinoPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodDestinoPanelLabel
    End Function
    Friend Function GetDestinoProcesoPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodDestinoProcesoPanelLabel
    End Function
    Friend Function GetDestinoProcesoRichTextBox(ByVal Formulario As Frm_Codifica) As RichTextBox
        Return Formulario.Opc_CodDestinoProcesoRichTextBox
    End Function
    Friend Function GetDestinoRichTextBox(ByVal Formulario As Frm_Codifica) As RichTextBox
        Return Formulario.Opc_CodDestinoRichTextBox
    End Function
    Friend Function GetDestinoToFileButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_CodDestinotoFileButton
    End Function
    ''' <summary>
    ''' Returns the Spanish-side image list; GetImageListGifProcesandoEng returns a separate field.
    ''' </summary>
    Friend Function GetImageListGifProcesando(ByVal Formulario As Frm_Codifica) As ImageList
        Return Formulario.ImageList_GifProcesando
    End Function
    ''' <summary>
    ''' Returns the English-side image list field.
    ''' </summary>
    Friend Function GetImageListGifProcesandoEng(ByVal Formulario As Frm_Codifica) As ImageList
        Return Formulario.ImageList_GifProcesando_Eng
    End Function
    Friend Function GetGenToolTip(ByVal Formulario As Frm_Codifica) As ToolTip
        Return Formulario.Gen_ToolTip
    End Function
    Friend Function GetInfoAccionComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_CodInfoAccionComboBox
    End Function
    Friend Function GetInfoAccionLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodInfoAccionLabel
    End Function
    Friend Function GetInfoCodComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_CodInfoCodComboBox
    End Function
    Friend Function GetInfoCodLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodInfoCodLabel
    End Function
    Friend Function GetInfoComComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_CodInfoComComboBox
    End Function
    Friend Function GetInfoComLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodInfoComLabel
    End Function
    Friend Function GetInfoDesComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_CodInfoDesComboBox
    End Function
    Friend Function GetInfoDesLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodInfoDesLabel
    End Function
    Friend Function GetInfoEncComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_CodInfoEncComboBox
    End Function
    Friend Function GetInfoEncLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodInfoEncLabel
    End Function
    ''' <summary>
    ''' Targets OfuInfoComboBox, without the Opc_Cod prefix, as Cbo_InfoOfu does.
    ''' </summary>
    Friend Function GetInfoOfuComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.OfuInfoComboBox
    End Function
    ''' <summary>
    ''' Targets OfuInfoLabel, without the Opc_Cod prefix.
    ''' </summary>
    Friend Function GetInfoOfuLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.OfuInfoLabel
    End Function
    Friend Function GetInfoOriComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_CodInfoOriComboBox
    End Function
    Friend Function GetInfoOriLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodInfoOriLabel
    End Function
    Friend Function GetMenuArchivoToolStripMenuItem(ByVal Formulario As Frm_Codifica) As ToolStripMenuItem
        Return Formulario.MenuArchivoToolStripMenuItem
    End Function
    Friend Function GetMenuArchivoCerrarToolStripMenuItem(ByVal Formulario As Frm_Codifica) As ToolStripMenuItem
        Return Formulario.MenuArchivoCerrarToolStripMenuItem
    End Function
    Friend Function GetMenuAyudaToolStripMenuItem(ByVal Formulario As Frm_Codifica) As ToolStripMenuItem
        Return Formulario.MenuAyudaToolStripMenuItem
    End Function
    Friend Function GetMenuAyudaActualizacionesToolStripMenuItem(ByVal Formulario As Frm_Codifica) As ToolStripMenuItem
        Return Formulario.MenuAyudaActualizacionesToolStripMenuItem
    End Function
    Friend Function GetMenuAyudaLicenciaToolStripMenuItem(ByVal Formulario As Frm_Codifica) As ToolStripMenuItem
        Return Formulario.MenuAyudaLicenciaToolStripMenuItem
    End Function
    Friend Function GetMenuAyudaAcercaDeToolStripMenuItem(ByVal Formulario As Frm_Codifica) As ToolStripMenuItem
        Return Formulario.MenuAyudaAcercaDeToolStripMenuItem
    End Function
    Friend Function GetOpcCodConfIdiomaComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_CodConfIdiomaComboBox
    End Function
    Friend Function GetOpcCodConfIdiomaLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodConfIdiomaLabel
    End Function
    Friend Function GetOpcCodConfiguracionPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodConfiguracionPanelLabel
    End Function
    Friend Function GetOpcCodOrigenStatusLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodOrigenStatusLabel
    End Function
    Friend Function GetOpcConfiguracionGuardarButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_ConfiguracionGuardarButton
    End Function
    ''' <summary>
    ''' The field has a doubled prefix: Opc_OpcDetAdminButton.
    ''' </summary>
    Friend Function GetOpcDetAdminButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_OpcDetAdminButton
    End Function
    ''' <summary>
    ''' The field has a doubled prefix: Opc_OpcDetAdminLabel.
    ''' </summary>
    Friend Function GetOpcDetAdminLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_OpcDetAdminLabel
    End Function
    ''' <summary>
    ''' The field has a doubled prefix: Opc_OpcDetAdminTextBox.
    ''' </summary>
    Friend Function GetOpcDetAdminTextBox(ByVal Formulario As Frm_Codifica) As TextBox
        Return Formulario.Opc_OpcDetAdminTextBox
    End Function
    ''' <summary>
    ''' Here the function name also carries the doubled prefix, unlike the other DetAdmin getters.
    ''' </summary>
    Friend Function GetOpcOpcDetAdminPictureBox(ByVal Formulario As Frm_Codifica) As PictureBox
        Return Formulario.Opc_OpcDetAdminPictureBox
    End Function
    ''' <summary>
    ''' Same control as Cbo_OpcGenPrioridad in the form.
    ''' </summary>
    Friend Function GetOpcGenPrioridadComboBox(ByVal Formulario As Frm_Codifica) As ComboBox
        Return Formulario.Opc_GenPrioridadComboBox
    End Function
    Friend Function GetOpcGenPrioridadLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_GenPrioridadLabel
    End Function
    Friend Function GetOpcProgramaCerrarButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_ProgramaCerrarButton
    End Function
    Friend Function GetOrigenAccionesPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodOrigenAccionesPanelLabel
    End Function
    Friend Function GetOrigenArchivoButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_CodOrigenArchivoButton
    End Function
    Friend Function GetOrigenArchivoInfoLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodOrigenArchivoInfoLabel
    End Function
    Friend Function GetOrigenContrasenaPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodOrigenContrasenaPanelLabel
    End Function
    Friend Function GetOrigenDeleteSelectedButton(ByVal Formulario As Frm_Codifica) As Button
        Return Formulario.Opc_CodOrigenDeleteSelectedButton
    End Function
    Friend Function GetOrigenInicialPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodOrigenInicialPanelLabel
    End Function
    Friend Function GetOrigenPanelLabel(ByVal Formulario As Frm_Codifica) As Label
        Return Formulario.Opc_CodOrigenPanelLabel
    End Function
    Friend Function GetOrigenRichTextBox(ByVal Formulario As Frm_Codifica) As RichTextBox
        Return Formulario.Opc_CodOrigenRichTextBox
    End Function
    Friend Function GetPictureBoxGifProcesando(ByVal Formulario As Frm_Codifica) As PictureBox
        Return Formulario.PictureBox_GifProcesando
    End Function
    ''' <summary>
    ''' Returns the form's single dialog instance, so every caller shares it.
    ''' </summary>
    Friend Function GetFileSelector(ByVal Formulario As Frm_Codifica) As OpenFileDialog
        Return Formulario.FileSelector
    End Function

End Module
End Namespace
