Namespace Crypto
Partial Class Frm_Codifica
    Inherits System.Windows.Forms.Form

    Friend WithEvents Opc_CodOrigenPanel As Panel
    Friend WithEvents Opc_CodOrigenPanelLabel As Label
    Friend WithEvents Opc_CodDestinoPanel As Panel
    Friend WithEvents Opc_CodOrigenAccionesPanel As Panel
    Friend WithEvents Opc_CodInfoEncComboBox As ComboBox
    Friend WithEvents Opc_CodInfoCodComboBox As ComboBox
    Friend WithEvents Opc_CodEstadoButton As Button
    Friend WithEvents Opc_CodInfoCodLabel As Label
    Friend WithEvents Opc_CodInfoAccionLabel As Label
    Friend WithEvents Opc_CodOrigenAccionesPanelLabel As Label
    Friend WithEvents Opc_CodInfoComComboBox As ComboBox
    Friend WithEvents Opc_CodInfoComLabel As Label
    Friend WithEvents Opc_CodContrasenaPanel As Panel
    Friend WithEvents Opc_CodContrasenaTextBox As TextBox
    Friend WithEvents Opc_CodOrigenContrasenaPanelLabel As Label
    Friend WithEvents Opc_CodOrigenArchivoButton As Button
    Friend WithEvents Opc_CodArchivoTextBox As TextBox
    Friend WithEvents Opc_CodArchivoLabel As Label
    Friend WithEvents Opc_CodOrigenInicialPanelLabel As Label
    Friend WithEvents Opc_CodProcesoPanel As Panel
    Friend WithEvents Opc_CodDestinoProcesoPanelLabel As Label
    Friend WithEvents Opc_CodDestinoPanelLabel As Label
    Friend WithEvents Opc_CodDestinoGeneradoPanel As Panel
    Friend WithEvents Opc_CodDestinoArchivoTextBox As TextBox
    Friend WithEvents Opc_CodDestinoGeneradoPanelLabel As Label
    Friend WithEvents Opc_CodDestinoErrorPanel As Panel
    Friend WithEvents Opc_CodDestinoErrorPanelLabel As Label
    Friend WithEvents Opc_ProgramaCerrarButton As Button
    Friend WithEvents Opc_LicenciaCopyLabel As Label
End Class
End Namespace
