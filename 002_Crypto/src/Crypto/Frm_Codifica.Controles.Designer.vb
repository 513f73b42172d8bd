Namespace Crypto
Partial Class Frm_Codifica
    Inherits System.Windows.Forms.Form

    Friend WithEvents Opc_CodOrigenPictureBox As PictureBox
    Friend WithEvents Opc_CodOrigenLimpiarButton As Button
    Friend WithEvents Opc_CodOrigenfromFileButton As Button
    Friend WithEvents Opc_CodOrigentoFileButton As Button
    Friend WithEvents Opc_CodOrigenDeleteSelectedButton As Button
    Friend WithEvents Opc_CodOrigenCopyButton As Button
    Friend WithEvents Opc_CodInfoOriComboBox As ComboBox
    Friend WithEvents Opc_CodInfoOriLabel As Label
    Friend WithEvents Opc_CodOrigenBytesVLabel As Label
    Friend WithEvents Opc_CodOrigenBytesLabel As Label
    Friend WithEvents Opc_CodOrigenRichTextBox As RichTextBox
    Friend WithEvents Opc_CodDestinoProcesoRichTextBox As RichTextBox
    Friend WithEvents Opc_CodDestinoLimpiarButton As Button
    Friend WithEvents Opc_CodDestinotoFileButton As Button
    Friend WithEvents Opc_CodDestinoDeleteSelectedButton As Button
    Friend WithEvents Opc_CodInfoDesComboBox As ComboBox
    Friend WithEvents Opc_CodDestinoDecodeButton As Button
    Friend WithEvents Opc_CodInfoDesLabel As Label
    Friend WithEvents Opc_CodDestinoCopyButton As Button
    Friend WithEvents Opc_CodDestinoBytesVLabel As Label
    Friend WithEvents Opc_CodDestinoBytesLabel As Label
    Friend WithEvents Opc_CodDestinoRichTextBox As RichTextBox
    Friend WithEvents Opc_CodDestinoErrorCopyButton As Button
    Friend WithEvents Opc_CodDestinoErrorMsgRichTextBox As RichTextBox
    Friend WithEvents Opc_AcercaDeEmpresaLabel As Label
    Friend WithEvents Opc_CodOrigenStatusLabel As Label
    Friend WithEvents Opc_AcercaDePanel As Panel
    Friend WithEvents Opc_OpcDetAdminButton As Button
    Friend WithEvents Opc_OpcDetAdminLabel As Label
    Friend WithEvents Opc_OpcDetAdminTextBox As TextBox
    Friend WithEvents Opc_OpcDetAdminPictureBox As PictureBox
    Friend WithEvents Opc_CodConfiguracionPanelLabel As Label
    Friend WithEvents Opc_CodConfIdiomaLabel As Label
    Friend WithEvents Opc_CodConfIdiomaComboBox As ComboBox
    Friend WithEvents Opc_GenPrioridadLabel As Label
    Friend WithEvents Opc_ConfiguracionGuardarButton As Button
    Friend WithEvents Opc_CodDestinoPictureBox As PictureBox
    Friend WithEvents Opc_GenMensajesPanel As Panel
    Friend WithEvents Opc_GenMensajesTituloLabel As Label
    Friend WithEvents Opc_GenMensajesLabel As Label
End Class
End Namespace
