Namespace Crypto
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Codifica
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents SourceCodePanel As System.Windows.Forms.Panel
    Friend WithEvents SourceCodePanelLabel As System.Windows.Forms.Label
    Friend WithEvents TargetCodePanel As System.Windows.Forms.Panel
    Friend WithEvents SourceActionsPanel As System.Windows.Forms.Panel
    Friend WithEvents EncodingInfoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Opc_CodInfoEncLabel As System.Windows.Forms.Label
    Friend WithEvents CodeInfoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StatusButton As System.Windows.Forms.Button
    Friend WithEvents CodeInfoLabel As System.Windows.Forms.Label
    Friend WithEvents Opc_CodInfoAccionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ActionInfoLabel As System.Windows.Forms.Label
    Friend WithEvents SourceActionsPanelLabel As System.Windows.Forms.Label
    Friend WithEvents CommentInfoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CommentInfoLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordPanel As System.Windows.Forms.Panel
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Opc_CodContrasenaLabel As System.Windows.Forms.Label
    Friend WithEvents SourcePasswordPanelLabel As System.Windows.Forms.Label
    Friend WithEvents Opc_CodInicialPanel As System.Windows.Forms.Panel
    Friend WithEvents SourceFileButton As System.Windows.Forms.Button
    Friend WithEvents FileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FileLabel As System.Windows.Forms.Label
    Friend WithEvents SourceInitialPanelLabel As System.Windows.Forms.Label
    Friend WithEvents ProcessPanel As System.Windows.Forms.Panel
    Friend WithEvents TargetProcessPanelLabel As System.Windows.Forms.Label
    Friend WithEvents TargetPanelLabel As System.Windows.Forms.Label
    Friend WithEvents TargetOutputPanel As System.Windows.Forms.Panel
    Friend WithEvents TargetFileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Opc_CodDestinoArchivoLabel As System.Windows.Forms.Label
    Friend WithEvents TargetOutputPanelLabel As System.Windows.Forms.Label
    Friend WithEvents TargetErrorPanel As System.Windows.Forms.Panel
    Friend WithEvents TargetErrorPanelLabel As System.Windows.Forms.Label
    Friend WithEvents CloseProgramButton As System.Windows.Forms.Button
    Friend WithEvents LicenseCopyLabel As System.Windows.Forms.Label
    Friend WithEvents AboutCompanyLabel As System.Windows.Forms.Label
    Friend WithEvents SourceStatusLabel As System.Windows.Forms.Label
    Friend WithEvents AboutPanel As System.Windows.Forms.Panel
    Friend WithEvents SettingsPanelLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsLanguageLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsLanguageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TargetPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Opc_CodConfiguracionPanel As System.Windows.Forms.Panel
    Friend WithEvents FileSelector As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TargetProcessRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents TargetErrorMessageBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Gen_ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents SourceRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Gen_ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TargetErrorCopyButton As System.Windows.Forms.Button
    Friend WithEvents SourceBytesValueLabel As System.Windows.Forms.Label
    Friend WithEvents SourceBytesLabel As System.Windows.Forms.Label
    Friend WithEvents TargetRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents TargetDecodeButton As System.Windows.Forms.Button
    Friend WithEvents TargetCopyButton As System.Windows.Forms.Button
    Friend WithEvents TargetBytesValueLabel As System.Windows.Forms.Label
    Friend WithEvents TargetBytesLabel As System.Windows.Forms.Label

    Friend WithEvents OriginInfoComboBox As ComboBox
    Friend WithEvents OriginInfoLabel As Label
    Friend WithEvents DestinationInfoComboBox As ComboBox
    Friend WithEvents DestinationInfoLabel As Label
    Friend WithEvents TargetDeleteSelectedButton As Button
    Friend WithEvents SourceDeleteSelectedButton As Button
    Friend WithEvents SourceCopyButton As Button
    Friend WithEvents SettingsSaveButton As Button
    Friend WithEvents Opc_GenPrioridadComboBox As ComboBox
    Friend WithEvents PriorityLabel As Label
    Friend WithEvents AdminDetailButton As Button
    Friend WithEvents AdminDetailLabel As Label
    Friend WithEvents AdminDetailTextBox As TextBox
    Friend WithEvents AdminDetailPictureBox As PictureBox
    Friend WithEvents MessagesPanel As Panel
    Friend WithEvents MessagesTitleLabel As Label
    Friend WithEvents MessagesLabel As Label
    Friend WithEvents TargetToFileButton As Button
    Friend WithEvents SourceToFileButton As Button
    Friend WithEvents SourceFromFileButton As Button
    Friend WithEvents OfuInfoComboBox As ComboBox
    Friend WithEvents OfuInfoLabel As Label
    Friend WithEvents SourcePictureBox As PictureBox
    Friend WithEvents TargetClearButton As Button
    Friend WithEvents SourceClearButton As Button
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As ToolStripMenuItem
    Friend WithEvents FileCloseMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenuItem As ToolStripMenuItem
    Friend WithEvents HelpUpdatesMenuItem As ToolStripMenuItem
    Friend WithEvents HelpLicenseMenuItem As ToolStripMenuItem
    Friend WithEvents HelpAboutMenuItem As ToolStripMenuItem
    Friend WithEvents SourceFileInfoLabel As Label
    Friend WithEvents TargetFileInfoLabel As Label
    Friend WithEvents ProcessingGifImages As ImageList
    Friend WithEvents ProcessingGifImagesEnglish As ImageList
    Friend WithEvents ProcessingGifPictureBox As PictureBox

    Public Frm_AcercaDe As Frm_AcercaDe
    Private _encoder As Cls_Codificacion.Cls_Codificar
    Private _encoder2 As Cls_Codificacion.Cls_Codificar_General.Encode
    Private _formOptions As Mdl_General.Opc_Funciones
    Private ControlHost As ControlFinder = New ControlFinder(AddressOf Fcn_ThRControl)
End Class
End Namespace
