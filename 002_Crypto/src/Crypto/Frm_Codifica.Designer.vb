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

    Friend WithEvents Opc_CodInfoEncLabel As System.Windows.Forms.Label
    Friend WithEvents Opc_CodInfoAccionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Opc_CodContrasenaLabel As System.Windows.Forms.Label
    Friend WithEvents Opc_CodInicialPanel As System.Windows.Forms.Panel
    Friend WithEvents Opc_CodDestinoArchivoLabel As System.Windows.Forms.Label
    Friend WithEvents Opc_CodConfiguracionPanel As System.Windows.Forms.Panel
    Friend WithEvents FileSelector As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Gen_ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Gen_ImageList As System.Windows.Forms.ImageList

    Friend WithEvents Opc_GenPrioridadComboBox As ComboBox
    Friend WithEvents OfuInfoComboBox As ComboBox
    Friend WithEvents OfuInfoLabel As Label

    Public Frm_AcercaDe As Frm_AcercaDe
    Private _encoder As Cls_Codificacion.Cls_Codificar
    Private _encode As Cls_Codificacion.Cls_Codificar_General.Encode
    Private _formOptions As Mdl_General.Opc_Funciones
    Private ControlHost As ControlFinder = New ControlFinder(AddressOf Fcn_ThRControl)

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.Opc_MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MenuArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuArchivoCerrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAyudaActualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAyudaLicenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAyudaAcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Opc_CodOrigenPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodOrigenPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodOrigenPictureBox = New System.Windows.Forms.PictureBox()
        Me.Opc_CodOrigenRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.Opc_CodOrigenBytesLabel = New System.Windows.Forms.Label()
        Me.Opc_CodOrigenBytesVLabel = New System.Windows.Forms.Label()
        Me.Opc_CodOrigenLimpiarButton = New System.Windows.Forms.Button()
        Me.Opc_CodOrigenfromFileButton = New System.Windows.Forms.Button()
        Me.Opc_CodOrigentoFileButton = New System.Windows.Forms.Button()
        Me.Opc_CodOrigenDeleteSelectedButton = New System.Windows.Forms.Button()
        Me.Opc_CodOrigenCopyButton = New System.Windows.Forms.Button()
        Me.Opc_CodDestinoPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodDestinoPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoPictureBox = New System.Windows.Forms.PictureBox()
        Me.Opc_CodDestinoRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.Opc_CodDestinoBytesLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoBytesVLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoDecodeButton = New System.Windows.Forms.Button()
        Me.Opc_CodDestinoCopyButton = New System.Windows.Forms.Button()
        Me.Opc_CodDestinotoFileButton = New System.Windows.Forms.Button()
        Me.Opc_CodDestinoDeleteSelectedButton = New System.Windows.Forms.Button()
        Me.Opc_CodDestinoLimpiarButton = New System.Windows.Forms.Button()
        Me.Opc_CodOrigenAccionesPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodOrigenAccionesPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodInfoAccionLabel = New System.Windows.Forms.Label()
        Me.Opc_CodInfoAccionComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_CodInfoOriLabel = New System.Windows.Forms.Label()
        Me.Opc_CodInfoOriComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_CodInfoDesLabel = New System.Windows.Forms.Label()
        Me.Opc_CodInfoDesComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_CodInfoCodLabel = New System.Windows.Forms.Label()
        Me.Opc_CodInfoCodComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_CodInfoEncLabel = New System.Windows.Forms.Label()
        Me.Opc_CodInfoEncComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_CodInfoComLabel = New System.Windows.Forms.Label()
        Me.Opc_CodInfoComComboBox = New System.Windows.Forms.ComboBox()
        Me.OfuInfoLabel = New System.Windows.Forms.Label()
        Me.OfuInfoComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_CodEstadoButton = New System.Windows.Forms.Button()
        Me.PictureBox_GifProcesando = New System.Windows.Forms.PictureBox()
        Me.Opc_CodContrasenaPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodOrigenContrasenaPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodContrasenaLabel = New System.Windows.Forms.Label()
        Me.Opc_CodContrasenaTextBox = New System.Windows.Forms.TextBox()
        Me.Opc_CodInicialPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodOrigenInicialPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodArchivoLabel = New System.Windows.Forms.Label()
        Me.Opc_CodArchivoTextBox = New System.Windows.Forms.TextBox()
        Me.Opc_CodOrigenArchivoButton = New System.Windows.Forms.Button()
        Me.Opc_CodOrigenArchivoInfoLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoGeneradoPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodDestinoGeneradoPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoArchivoLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoArchivoTextBox = New System.Windows.Forms.TextBox()
        Me.Opc_CodDestinoArchivoInfoLabel = New System.Windows.Forms.Label()
        Me.Opc_CodProcesoPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodDestinoProcesoPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoProcesoRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.Opc_CodDestinoErrorPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodDestinoErrorPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodDestinoErrorMsgRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.Opc_CodDestinoErrorCopyButton = New System.Windows.Forms.Button()
        Me.Opc_CodConfiguracionPanel = New System.Windows.Forms.Panel()
        Me.Opc_CodConfiguracionPanelLabel = New System.Windows.Forms.Label()
        Me.Opc_CodConfIdiomaLabel = New System.Windows.Forms.Label()
        Me.Opc_CodConfIdiomaComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_GenPrioridadLabel = New System.Windows.Forms.Label()
        Me.Opc_GenPrioridadComboBox = New System.Windows.Forms.ComboBox()
        Me.Opc_ConfiguracionGuardarButton = New System.Windows.Forms.Button()
        Me.Opc_OpcDetAdminLabel = New System.Windows.Forms.Label()
        Me.Opc_OpcDetAdminTextBox = New System.Windows.Forms.TextBox()
        Me.Opc_OpcDetAdminButton = New System.Windows.Forms.Button()
        Me.Opc_OpcDetAdminPictureBox = New System.Windows.Forms.PictureBox()
        Me.Opc_AcercaDePanel = New System.Windows.Forms.Panel()
        Me.Opc_AcercaDeEmpresaLabel = New System.Windows.Forms.Label()
        Me.Opc_LicenciaCopyLabel = New System.Windows.Forms.Label()
        Me.Opc_GenMensajesPanel = New System.Windows.Forms.Panel()
        Me.Opc_GenMensajesTituloLabel = New System.Windows.Forms.Label()
        Me.Opc_GenMensajesLabel = New System.Windows.Forms.Label()
        Me.Opc_CodOrigenStatusLabel = New System.Windows.Forms.Label()
        Me.Opc_ProgramaCerrarButton = New System.Windows.Forms.Button()
        Me.Gen_ToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.FileSelector = New System.Windows.Forms.OpenFileDialog()
        Me.Gen_ImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.ImageList_GifProcesando = New System.Windows.Forms.ImageList(Me._components)
        Me.ImageList_GifProcesando_Eng = New System.Windows.Forms.ImageList(Me._components)
        Me.Opc_MenuStrip.SuspendLayout()
        Me.Opc_CodOrigenPanel.SuspendLayout()
        Me.Opc_CodDestinoPanel.SuspendLayout()
        Me.Opc_CodOrigenAccionesPanel.SuspendLayout()
        Me.Opc_CodContrasenaPanel.SuspendLayout()
        Me.Opc_CodInicialPanel.SuspendLayout()
        Me.Opc_CodDestinoGeneradoPanel.SuspendLayout()
        Me.Opc_CodProcesoPanel.SuspendLayout()
        Me.Opc_CodDestinoErrorPanel.SuspendLayout()
        Me.Opc_CodConfiguracionPanel.SuspendLayout()
        Me.Opc_AcercaDePanel.SuspendLayout()
        Me.Opc_GenMensajesPanel.SuspendLayout()
        CType(Me.Opc_CodOrigenPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opc_CodDestinoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_GifProcesando, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opc_OpcDetAdminPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Opc_MenuStrip
        '
        Me.Opc_MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuArchivoToolStripMenuItem, Me.MenuAyudaToolStripMenuItem})
        Me.Opc_MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.Opc_MenuStrip.Name = "Opc_MenuStrip"
        Me.Opc_MenuStrip.Size = New System.Drawing.Size(1100, 24)
        Me.Opc_MenuStrip.TabIndex = 0
        '
        'MenuArchivoToolStripMenuItem
        '
        Me.MenuArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuArchivoCerrarToolStripMenuItem})
        Me.MenuArchivoToolStripMenuItem.Name = "MenuArchivoToolStripMenuItem"
        Me.MenuArchivoToolStripMenuItem.Text = StringResources.StringLookup.GetString(32850)
        '
        'MenuArchivoCerrarToolStripMenuItem
        '
        Me.MenuArchivoCerrarToolStripMenuItem.Name = "MenuArchivoCerrarToolStripMenuItem"
        Me.MenuArchivoCerrarToolStripMenuItem.Text = StringResources.StringLookup.GetString(5074)
        '
        'MenuAyudaToolStripMenuItem
        '
        Me.MenuAyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAyudaActualizacionesToolStripMenuItem, Me.MenuAyudaLicenciaToolStripMenuItem, Me.MenuAyudaAcercaDeToolStripMenuItem})
        Me.MenuAyudaToolStripMenuItem.Name = "MenuAyudaToolStripMenuItem"
        Me.MenuAyudaToolStripMenuItem.Text = StringResources.StringLookup.GetString(37136)
        '
        'MenuAyudaActualizacionesToolStripMenuItem
        '
        Me.MenuAyudaActualizacionesToolStripMenuItem.Name = "MenuAyudaActualizacionesToolStripMenuItem"
        Me.MenuAyudaActualizacionesToolStripMenuItem.Text = StringResources.StringLookup.GetString(37334)
        '
        'MenuAyudaLicenciaToolStripMenuItem
        '
        Me.MenuAyudaLicenciaToolStripMenuItem.Name = "MenuAyudaLicenciaToolStripMenuItem"
        Me.MenuAyudaLicenciaToolStripMenuItem.Text = StringResources.StringLookup.GetString(12616)
        '
        'MenuAyudaAcercaDeToolStripMenuItem
        '
        Me.MenuAyudaAcercaDeToolStripMenuItem.Name = "MenuAyudaAcercaDeToolStripMenuItem"
        Me.MenuAyudaAcercaDeToolStripMenuItem.Text = StringResources.StringLookup.GetString(7260)
        '
        'Opc_CodOrigenPanel
        '
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenPanelLabel)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenPictureBox)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenRichTextBox)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenBytesLabel)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenBytesVLabel)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenLimpiarButton)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenfromFileButton)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigentoFileButton)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenDeleteSelectedButton)
        Me.Opc_CodOrigenPanel.Controls.Add(Me.Opc_CodOrigenCopyButton)
        Me.Opc_CodOrigenPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodOrigenPanel.Location = New System.Drawing.Point(8, 30)
        Me.Opc_CodOrigenPanel.Name = "Opc_CodOrigenPanel"
        Me.Opc_CodOrigenPanel.Size = New System.Drawing.Size(430, 330)
        Me.Opc_CodOrigenPanel.TabIndex = 0
        '
        'Opc_CodOrigenPanelLabel
        '
        Me.Opc_CodOrigenPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodOrigenPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodOrigenPanelLabel.Name = "Opc_CodOrigenPanelLabel"
        Me.Opc_CodOrigenPanelLabel.Size = New System.Drawing.Size(390, 18)
        Me.Opc_CodOrigenPanelLabel.Text = StringResources.StringLookup.GetString(33622)
        '
        'Opc_CodOrigenPictureBox
        '
        Me.Opc_CodOrigenPictureBox.Location = New System.Drawing.Point(400, 2)
        Me.Opc_CodOrigenPictureBox.Name = "Opc_CodOrigenPictureBox"
        Me.Opc_CodOrigenPictureBox.Size = New System.Drawing.Size(24, 22)
        Me.Opc_CodOrigenPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Opc_CodOrigenPictureBox.TabStop = False
        '
        'Opc_CodOrigenRichTextBox
        '
        Me.Opc_CodOrigenRichTextBox.Location = New System.Drawing.Point(4, 26)
        Me.Opc_CodOrigenRichTextBox.Name = "Opc_CodOrigenRichTextBox"
        Me.Opc_CodOrigenRichTextBox.Size = New System.Drawing.Size(420, 234)
        Me.Opc_CodOrigenRichTextBox.TabIndex = 1
        Me.Opc_CodOrigenRichTextBox.Text = ""
        '
        'Opc_CodOrigenBytesLabel
        '
        Me.Opc_CodOrigenBytesLabel.Location = New System.Drawing.Point(4, 266)
        Me.Opc_CodOrigenBytesLabel.Name = "Opc_CodOrigenBytesLabel"
        Me.Opc_CodOrigenBytesLabel.Size = New System.Drawing.Size(50, 18)
        Me.Opc_CodOrigenBytesLabel.Text = "Bytes:"
        '
        'Opc_CodOrigenBytesVLabel
        '
        Me.Opc_CodOrigenBytesVLabel.Location = New System.Drawing.Point(56, 266)
        Me.Opc_CodOrigenBytesVLabel.Name = "Opc_CodOrigenBytesVLabel"
        Me.Opc_CodOrigenBytesVLabel.Size = New System.Drawing.Size(120, 18)
        Me.Opc_CodOrigenBytesVLabel.Text = "0"
        '
        'Opc_CodOrigenLimpiarButton
        '
        Me.Opc_CodOrigenLimpiarButton.Location = New System.Drawing.Point(4, 292)
        Me.Opc_CodOrigenLimpiarButton.Name = "Opc_CodOrigenLimpiarButton"
        Me.Opc_CodOrigenLimpiarButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodOrigenLimpiarButton.TabIndex = 2
        Me.Opc_CodOrigenLimpiarButton.Text = "Limpiar"
        Me.Opc_CodOrigenLimpiarButton.UseVisualStyleBackColor = True
        '
        'Opc_CodOrigenfromFileButton
        '
        Me.Opc_CodOrigenfromFileButton.Location = New System.Drawing.Point(88, 292)
        Me.Opc_CodOrigenfromFileButton.Name = "Opc_CodOrigenfromFileButton"
        Me.Opc_CodOrigenfromFileButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodOrigenfromFileButton.TabIndex = 3
        Me.Opc_CodOrigenfromFileButton.Text = "Abrir..."
        Me.Opc_CodOrigenfromFileButton.UseVisualStyleBackColor = True
        '
        'Opc_CodOrigentoFileButton
        '
        Me.Opc_CodOrigentoFileButton.Location = New System.Drawing.Point(172, 292)
        Me.Opc_CodOrigentoFileButton.Name = "Opc_CodOrigentoFileButton"
        Me.Opc_CodOrigentoFileButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodOrigentoFileButton.TabIndex = 4
        Me.Opc_CodOrigentoFileButton.Text = "Guardar..."
        Me.Opc_CodOrigentoFileButton.UseVisualStyleBackColor = True
        '
        'Opc_CodOrigenDeleteSelectedButton
        '
        Me.Opc_CodOrigenDeleteSelectedButton.Location = New System.Drawing.Point(256, 292)
        Me.Opc_CodOrigenDeleteSelectedButton.Name = "Opc_CodOrigenDeleteSelectedButton"
        Me.Opc_CodOrigenDeleteSelectedButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodOrigenDeleteSelectedButton.TabIndex = 5
        Me.Opc_CodOrigenDeleteSelectedButton.Text = "Borrar sel."
        Me.Opc_CodOrigenDeleteSelectedButton.UseVisualStyleBackColor = True
        '
        'Opc_CodOrigenCopyButton
        '
        Me.Opc_CodOrigenCopyButton.Location = New System.Drawing.Point(340, 292)
        Me.Opc_CodOrigenCopyButton.Name = "Opc_CodOrigenCopyButton"
        Me.Opc_CodOrigenCopyButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodOrigenCopyButton.TabIndex = 6
        Me.Opc_CodOrigenCopyButton.Text = "Copiar"
        Me.Opc_CodOrigenCopyButton.UseVisualStyleBackColor = True
        '
        'Opc_CodDestinoPanel
        '
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoPanelLabel)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoPictureBox)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoRichTextBox)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoBytesLabel)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoBytesVLabel)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoDecodeButton)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoCopyButton)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinotoFileButton)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoDeleteSelectedButton)
        Me.Opc_CodDestinoPanel.Controls.Add(Me.Opc_CodDestinoLimpiarButton)
        Me.Opc_CodDestinoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodDestinoPanel.Location = New System.Drawing.Point(8, 366)
        Me.Opc_CodDestinoPanel.Name = "Opc_CodDestinoPanel"
        Me.Opc_CodDestinoPanel.Size = New System.Drawing.Size(430, 330)
        Me.Opc_CodDestinoPanel.TabIndex = 7
        '
        'Opc_CodDestinoPanelLabel
        '
        Me.Opc_CodDestinoPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodDestinoPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodDestinoPanelLabel.Name = "Opc_CodDestinoPanelLabel"
        Me.Opc_CodDestinoPanelLabel.Size = New System.Drawing.Size(390, 18)
        Me.Opc_CodDestinoPanelLabel.Text = StringResources.StringLookup.GetString(34098)
        '
        'Opc_CodDestinoPictureBox
        '
        Me.Opc_CodDestinoPictureBox.Location = New System.Drawing.Point(400, 2)
        Me.Opc_CodDestinoPictureBox.Name = "Opc_CodDestinoPictureBox"
        Me.Opc_CodDestinoPictureBox.Size = New System.Drawing.Size(24, 22)
        Me.Opc_CodDestinoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Opc_CodDestinoPictureBox.TabStop = False
        '
        'Opc_CodDestinoRichTextBox
        '
        Me.Opc_CodDestinoRichTextBox.Location = New System.Drawing.Point(4, 26)
        Me.Opc_CodDestinoRichTextBox.Name = "Opc_CodDestinoRichTextBox"
        Me.Opc_CodDestinoRichTextBox.Size = New System.Drawing.Size(420, 234)
        Me.Opc_CodDestinoRichTextBox.TabIndex = 8
        Me.Opc_CodDestinoRichTextBox.Text = ""
        '
        'Opc_CodDestinoBytesLabel
        '
        Me.Opc_CodDestinoBytesLabel.Location = New System.Drawing.Point(4, 266)
        Me.Opc_CodDestinoBytesLabel.Name = "Opc_CodDestinoBytesLabel"
        Me.Opc_CodDestinoBytesLabel.Size = New System.Drawing.Size(50, 18)
        Me.Opc_CodDestinoBytesLabel.Text = "Bytes:"
        '
        'Opc_CodDestinoBytesVLabel
        '
        Me.Opc_CodDestinoBytesVLabel.Location = New System.Drawing.Point(56, 266)
        Me.Opc_CodDestinoBytesVLabel.Name = "Opc_CodDestinoBytesVLabel"
        Me.Opc_CodDestinoBytesVLabel.Size = New System.Drawing.Size(120, 18)
        Me.Opc_CodDestinoBytesVLabel.Text = "0"
        '
        'Opc_CodDestinoDecodeButton
        '
        Me.Opc_CodDestinoDecodeButton.Enabled = False
        Me.Opc_CodDestinoDecodeButton.Location = New System.Drawing.Point(4, 292)
        Me.Opc_CodDestinoDecodeButton.Name = "Opc_CodDestinoDecodeButton"
        Me.Opc_CodDestinoDecodeButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodDestinoDecodeButton.TabIndex = 9
        Me.Opc_CodDestinoDecodeButton.Text = "Decodificar"
        Me.Opc_CodDestinoDecodeButton.UseVisualStyleBackColor = True
        '
        'Opc_CodDestinoCopyButton
        '
        Me.Opc_CodDestinoCopyButton.Enabled = False
        Me.Opc_CodDestinoCopyButton.Location = New System.Drawing.Point(88, 292)
        Me.Opc_CodDestinoCopyButton.Name = "Opc_CodDestinoCopyButton"
        Me.Opc_CodDestinoCopyButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodDestinoCopyButton.TabIndex = 10
        Me.Opc_CodDestinoCopyButton.Text = "Copiar"
        Me.Opc_CodDestinoCopyButton.UseVisualStyleBackColor = True
        '
        'Opc_CodDestinotoFileButton
        '
        Me.Opc_CodDestinotoFileButton.Enabled = False
        Me.Opc_CodDestinotoFileButton.Location = New System.Drawing.Point(172, 292)
        Me.Opc_CodDestinotoFileButton.Name = "Opc_CodDestinotoFileButton"
        Me.Opc_CodDestinotoFileButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodDestinotoFileButton.TabIndex = 11
        Me.Opc_CodDestinotoFileButton.Text = "Guardar..."
        Me.Opc_CodDestinotoFileButton.UseVisualStyleBackColor = True
        '
        'Opc_CodDestinoDeleteSelectedButton
        '
        Me.Opc_CodDestinoDeleteSelectedButton.Enabled = False
        Me.Opc_CodDestinoDeleteSelectedButton.Location = New System.Drawing.Point(256, 292)
        Me.Opc_CodDestinoDeleteSelectedButton.Name = "Opc_CodDestinoDeleteSelectedButton"
        Me.Opc_CodDestinoDeleteSelectedButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodDestinoDeleteSelectedButton.TabIndex = 12
        Me.Opc_CodDestinoDeleteSelectedButton.Text = "Borrar sel."
        Me.Opc_CodDestinoDeleteSelectedButton.UseVisualStyleBackColor = True
        '
        'Opc_CodDestinoLimpiarButton
        '
        Me.Opc_CodDestinoLimpiarButton.Enabled = True
        Me.Opc_CodDestinoLimpiarButton.Location = New System.Drawing.Point(340, 292)
        Me.Opc_CodDestinoLimpiarButton.Name = "Opc_CodDestinoLimpiarButton"
        Me.Opc_CodDestinoLimpiarButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodDestinoLimpiarButton.TabIndex = 13
        Me.Opc_CodDestinoLimpiarButton.Text = "Limpiar"
        Me.Opc_CodDestinoLimpiarButton.UseVisualStyleBackColor = True
        '
        'Opc_CodOrigenAccionesPanel
        '
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodOrigenAccionesPanelLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoAccionLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoAccionComboBox)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoOriLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoOriComboBox)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoDesLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoDesComboBox)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoCodLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoCodComboBox)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoEncLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoEncComboBox)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoComLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodInfoComComboBox)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.OfuInfoLabel)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.OfuInfoComboBox)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.Opc_CodEstadoButton)
        Me.Opc_CodOrigenAccionesPanel.Controls.Add(Me.PictureBox_GifProcesando)
        Me.Opc_CodOrigenAccionesPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodOrigenAccionesPanel.Location = New System.Drawing.Point(446, 30)
        Me.Opc_CodOrigenAccionesPanel.Name = "Opc_CodOrigenAccionesPanel"
        Me.Opc_CodOrigenAccionesPanel.Size = New System.Drawing.Size(320, 300)
        Me.Opc_CodOrigenAccionesPanel.TabIndex = 14
        '
        'Opc_CodOrigenAccionesPanelLabel
        '
        Me.Opc_CodOrigenAccionesPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodOrigenAccionesPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodOrigenAccionesPanelLabel.Name = "Opc_CodOrigenAccionesPanelLabel"
        Me.Opc_CodOrigenAccionesPanelLabel.Size = New System.Drawing.Size(310, 18)
        Me.Opc_CodOrigenAccionesPanelLabel.Text = StringResources.StringLookup.GetString(32440)
        '
        'Opc_CodInfoAccionLabel
        '
        Me.Opc_CodInfoAccionLabel.Location = New System.Drawing.Point(4, 31)
        Me.Opc_CodInfoAccionLabel.Name = "Opc_CodInfoAccionLabel"
        Me.Opc_CodInfoAccionLabel.Size = New System.Drawing.Size(110, 18)
        Me.Opc_CodInfoAccionLabel.Text = StringResources.StringLookup.GetString(33790)
        '
        'Opc_CodInfoAccionComboBox
        '
        Me.Opc_CodInfoAccionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_CodInfoAccionComboBox.FormattingEnabled = True
        Me.Opc_CodInfoAccionComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(33638), StringResources.StringLookup.GetString(33660)})
        Me.Opc_CodInfoAccionComboBox.Location = New System.Drawing.Point(118, 28)
        Me.Opc_CodInfoAccionComboBox.Name = "Opc_CodInfoAccionComboBox"
        Me.Opc_CodInfoAccionComboBox.Size = New System.Drawing.Size(196, 21)
        Me.Opc_CodInfoAccionComboBox.TabIndex = 15
        '
        'Opc_CodInfoOriLabel
        '
        Me.Opc_CodInfoOriLabel.Location = New System.Drawing.Point(4, 61)
        Me.Opc_CodInfoOriLabel.Name = "Opc_CodInfoOriLabel"
        Me.Opc_CodInfoOriLabel.Size = New System.Drawing.Size(110, 18)
        Me.Opc_CodInfoOriLabel.Text = StringResources.StringLookup.GetString(32958)
        '
        'Opc_CodInfoOriComboBox
        '
        Me.Opc_CodInfoOriComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_CodInfoOriComboBox.FormattingEnabled = True
        Me.Opc_CodInfoOriComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(32790), StringResources.StringLookup.GetString(32804), StringResources.StringLookup.GetString(32850)})
        Me.Opc_CodInfoOriComboBox.Location = New System.Drawing.Point(118, 58)
        Me.Opc_CodInfoOriComboBox.Name = "Opc_CodInfoOriComboBox"
        Me.Opc_CodInfoOriComboBox.Size = New System.Drawing.Size(196, 21)
        Me.Opc_CodInfoOriComboBox.TabIndex = 16
        '
        'Opc_CodInfoDesLabel
        '
        Me.Opc_CodInfoDesLabel.Location = New System.Drawing.Point(4, 91)
        Me.Opc_CodInfoDesLabel.Name = "Opc_CodInfoDesLabel"
        Me.Opc_CodInfoDesLabel.Size = New System.Drawing.Size(110, 18)
        Me.Opc_CodInfoDesLabel.Text = StringResources.StringLookup.GetString(34626)
        '
        'Opc_CodInfoDesComboBox
        '
        Me.Opc_CodInfoDesComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_CodInfoDesComboBox.FormattingEnabled = True
        Me.Opc_CodInfoDesComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(32790), StringResources.StringLookup.GetString(32804)})
        Me.Opc_CodInfoDesComboBox.Location = New System.Drawing.Point(118, 88)
        Me.Opc_CodInfoDesComboBox.Name = "Opc_CodInfoDesComboBox"
        Me.Opc_CodInfoDesComboBox.Size = New System.Drawing.Size(196, 21)
        Me.Opc_CodInfoDesComboBox.TabIndex = 17
        '
        'Opc_CodInfoCodLabel
        '
        Me.Opc_CodInfoCodLabel.Location = New System.Drawing.Point(4, 121)
        Me.Opc_CodInfoCodLabel.Name = "Opc_CodInfoCodLabel"
        Me.Opc_CodInfoCodLabel.Size = New System.Drawing.Size(110, 18)
        Me.Opc_CodInfoCodLabel.Text = StringResources.StringLookup.GetString(32232)
        '
        'Opc_CodInfoCodComboBox
        '
        Me.Opc_CodInfoCodComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_CodInfoCodComboBox.FormattingEnabled = True
        Me.Opc_CodInfoCodComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(14584), Cls_Codificacion.Cls_Codificar_General.InfoCod.Lemon.ToString, Cls_Codificacion.Cls_Codificar_General.InfoCod.Orange.ToString, Cls_Codificacion.Cls_Codificar_General.InfoCod.Cherry.ToString})
        Me.Opc_CodInfoCodComboBox.Location = New System.Drawing.Point(118, 118)
        Me.Opc_CodInfoCodComboBox.Name = "Opc_CodInfoCodComboBox"
        Me.Opc_CodInfoCodComboBox.Size = New System.Drawing.Size(196, 21)
        Me.Opc_CodInfoCodComboBox.TabIndex = 18
        '
        'Opc_CodInfoEncLabel
        '
        Me.Opc_CodInfoEncLabel.Location = New System.Drawing.Point(4, 151)
        Me.Opc_CodInfoEncLabel.Name = "Opc_CodInfoEncLabel"
        Me.Opc_CodInfoEncLabel.Size = New System.Drawing.Size(110, 18)
        Me.Opc_CodInfoEncLabel.Text = StringResources.StringLookup.GetString(31560)
        '
        'Opc_CodInfoEncComboBox
        '
        Me.Opc_CodInfoEncComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_CodInfoEncComboBox.FormattingEnabled = True
        Me.Opc_CodInfoEncComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(14584), Cls_Codificacion.Cls_Codificar_General.InfoEnc.Nectarine.ToString})
        Me.Opc_CodInfoEncComboBox.Location = New System.Drawing.Point(118, 148)
        Me.Opc_CodInfoEncComboBox.Name = "Opc_CodInfoEncComboBox"
        Me.Opc_CodInfoEncComboBox.Size = New System.Drawing.Size(196, 21)
        Me.Opc_CodInfoEncComboBox.TabIndex = 19
        '
        'Opc_CodInfoComLabel
        '
        Me.Opc_CodInfoComLabel.Location = New System.Drawing.Point(4, 181)
        Me.Opc_CodInfoComLabel.Name = "Opc_CodInfoComLabel"
        Me.Opc_CodInfoComLabel.Size = New System.Drawing.Size(110, 18)
        Me.Opc_CodInfoComLabel.Text = StringResources.StringLookup.GetString(31422)
        '
        'Opc_CodInfoComComboBox
        '
        Me.Opc_CodInfoComComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_CodInfoComComboBox.FormattingEnabled = True
        Me.Opc_CodInfoComComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(14584), Cls_Codificacion.Cls_Codificar_General.InfoCom.Gzip.ToString})
        Me.Opc_CodInfoComComboBox.Location = New System.Drawing.Point(118, 178)
        Me.Opc_CodInfoComComboBox.Name = "Opc_CodInfoComComboBox"
        Me.Opc_CodInfoComComboBox.Size = New System.Drawing.Size(196, 21)
        Me.Opc_CodInfoComComboBox.TabIndex = 20
        '
        'OfuInfoLabel
        '
        Me.OfuInfoLabel.Location = New System.Drawing.Point(4, 211)
        Me.OfuInfoLabel.Name = "OfuInfoLabel"
        Me.OfuInfoLabel.Size = New System.Drawing.Size(110, 18)
        Me.OfuInfoLabel.Text = StringResources.StringLookup.GetString(31294)
        '
        'OfuInfoComboBox
        '
        Me.OfuInfoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OfuInfoComboBox.FormattingEnabled = True
        Me.OfuInfoComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(14584), Cls_Codificacion.Cls_Codificar_General.InfoOfu.Kumquat.ToString})
        Me.OfuInfoComboBox.Location = New System.Drawing.Point(118, 208)
        Me.OfuInfoComboBox.Name = "OfuInfoComboBox"
        Me.OfuInfoComboBox.Size = New System.Drawing.Size(196, 21)
        Me.OfuInfoComboBox.TabIndex = 21
        '
        'Opc_CodEstadoButton
        '
        Me.Opc_CodEstadoButton.Location = New System.Drawing.Point(4, 244)
        Me.Opc_CodEstadoButton.Name = "Opc_CodEstadoButton"
        Me.Opc_CodEstadoButton.Size = New System.Drawing.Size(250, 44)
        Me.Opc_CodEstadoButton.TabIndex = 22
        Me.Opc_CodEstadoButton.Text = StringResources.StringLookup.GetString(31726)
        Me.Opc_CodEstadoButton.UseVisualStyleBackColor = True
        '
        'PictureBox_GifProcesando
        '
        Me.PictureBox_GifProcesando.Location = New System.Drawing.Point(262, 244)
        Me.PictureBox_GifProcesando.Name = "PictureBox_GifProcesando"
        Me.PictureBox_GifProcesando.Size = New System.Drawing.Size(52, 44)
        Me.PictureBox_GifProcesando.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox_GifProcesando.TabStop = False
        '
        'Opc_CodContrasenaPanel
        '
        Me.Opc_CodContrasenaPanel.Controls.Add(Me.Opc_CodOrigenContrasenaPanelLabel)
        Me.Opc_CodContrasenaPanel.Controls.Add(Me.Opc_CodContrasenaLabel)
        Me.Opc_CodContrasenaPanel.Controls.Add(Me.Opc_CodContrasenaTextBox)
        Me.Opc_CodContrasenaPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodContrasenaPanel.Location = New System.Drawing.Point(446, 336)
        Me.Opc_CodContrasenaPanel.Name = "Opc_CodContrasenaPanel"
        Me.Opc_CodContrasenaPanel.Size = New System.Drawing.Size(320, 60)
        Me.Opc_CodContrasenaPanel.TabIndex = 23
        '
        'Opc_CodOrigenContrasenaPanelLabel
        '
        Me.Opc_CodOrigenContrasenaPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodOrigenContrasenaPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodOrigenContrasenaPanelLabel.Name = "Opc_CodOrigenContrasenaPanelLabel"
        Me.Opc_CodOrigenContrasenaPanelLabel.Size = New System.Drawing.Size(310, 18)
        Me.Opc_CodOrigenContrasenaPanelLabel.Text = StringResources.StringLookup.GetString(31074)
        '
        'Opc_CodContrasenaLabel
        '
        Me.Opc_CodContrasenaLabel.Location = New System.Drawing.Point(4, 31)
        Me.Opc_CodContrasenaLabel.Name = "Opc_CodContrasenaLabel"
        Me.Opc_CodContrasenaLabel.Size = New System.Drawing.Size(110, 18)
        Me.Opc_CodContrasenaLabel.Text = StringResources.StringLookup.GetString(30978)
        '
        'Opc_CodContrasenaTextBox
        '
        Me.Opc_CodContrasenaTextBox.Location = New System.Drawing.Point(118, 28)
        Me.Opc_CodContrasenaTextBox.Name = "Opc_CodContrasenaTextBox"
        Me.Opc_CodContrasenaTextBox.Size = New System.Drawing.Size(196, 20)
        Me.Opc_CodContrasenaTextBox.TabIndex = 24
        Me.Opc_CodContrasenaTextBox.UseSystemPasswordChar = True
        '
        'Opc_CodInicialPanel
        '
        Me.Opc_CodInicialPanel.Controls.Add(Me.Opc_CodOrigenInicialPanelLabel)
        Me.Opc_CodInicialPanel.Controls.Add(Me.Opc_CodArchivoLabel)
        Me.Opc_CodInicialPanel.Controls.Add(Me.Opc_CodArchivoTextBox)
        Me.Opc_CodInicialPanel.Controls.Add(Me.Opc_CodOrigenArchivoButton)
        Me.Opc_CodInicialPanel.Controls.Add(Me.Opc_CodOrigenArchivoInfoLabel)
        Me.Opc_CodInicialPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodInicialPanel.Location = New System.Drawing.Point(446, 402)
        Me.Opc_CodInicialPanel.Name = "Opc_CodInicialPanel"
        Me.Opc_CodInicialPanel.Size = New System.Drawing.Size(320, 144)
        Me.Opc_CodInicialPanel.TabIndex = 25
        '
        'Opc_CodOrigenInicialPanelLabel
        '
        Me.Opc_CodOrigenInicialPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodOrigenInicialPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodOrigenInicialPanelLabel.Name = "Opc_CodOrigenInicialPanelLabel"
        Me.Opc_CodOrigenInicialPanelLabel.Size = New System.Drawing.Size(310, 18)
        Me.Opc_CodOrigenInicialPanelLabel.Text = StringResources.StringLookup.GetString(33530)
        '
        'Opc_CodArchivoLabel
        '
        Me.Opc_CodArchivoLabel.Location = New System.Drawing.Point(4, 31)
        Me.Opc_CodArchivoLabel.Name = "Opc_CodArchivoLabel"
        Me.Opc_CodArchivoLabel.Size = New System.Drawing.Size(60, 18)
        Me.Opc_CodArchivoLabel.Text = StringResources.StringLookup.GetString(33446)
        '
        'Opc_CodArchivoTextBox
        '
        Me.Opc_CodArchivoTextBox.Location = New System.Drawing.Point(66, 28)
        Me.Opc_CodArchivoTextBox.Name = "Opc_CodArchivoTextBox"
        Me.Opc_CodArchivoTextBox.Size = New System.Drawing.Size(212, 20)
        Me.Opc_CodArchivoTextBox.TabIndex = 26
        '
        'Opc_CodOrigenArchivoButton
        '
        Me.Opc_CodOrigenArchivoButton.Location = New System.Drawing.Point(282, 27)
        Me.Opc_CodOrigenArchivoButton.Name = "Opc_CodOrigenArchivoButton"
        Me.Opc_CodOrigenArchivoButton.Size = New System.Drawing.Size(32, 22)
        Me.Opc_CodOrigenArchivoButton.TabIndex = 27
        Me.Opc_CodOrigenArchivoButton.Text = "..."
        Me.Opc_CodOrigenArchivoButton.UseVisualStyleBackColor = True
        '
        'Opc_CodOrigenArchivoInfoLabel
        '
        Me.Opc_CodOrigenArchivoInfoLabel.Location = New System.Drawing.Point(4, 56)
        Me.Opc_CodOrigenArchivoInfoLabel.Name = "Opc_CodOrigenArchivoInfoLabel"
        Me.Opc_CodOrigenArchivoInfoLabel.Size = New System.Drawing.Size(310, 82)
        Me.Opc_CodOrigenArchivoInfoLabel.Text = StringResources.StringLookup.GetString(33288)
        '
        'Opc_CodDestinoGeneradoPanel
        '
        Me.Opc_CodDestinoGeneradoPanel.Controls.Add(Me.Opc_CodDestinoGeneradoPanelLabel)
        Me.Opc_CodDestinoGeneradoPanel.Controls.Add(Me.Opc_CodDestinoArchivoLabel)
        Me.Opc_CodDestinoGeneradoPanel.Controls.Add(Me.Opc_CodDestinoArchivoTextBox)
        Me.Opc_CodDestinoGeneradoPanel.Controls.Add(Me.Opc_CodDestinoArchivoInfoLabel)
        Me.Opc_CodDestinoGeneradoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodDestinoGeneradoPanel.Location = New System.Drawing.Point(446, 552)
        Me.Opc_CodDestinoGeneradoPanel.Name = "Opc_CodDestinoGeneradoPanel"
        Me.Opc_CodDestinoGeneradoPanel.Size = New System.Drawing.Size(320, 144)
        Me.Opc_CodDestinoGeneradoPanel.TabIndex = 28
        '
        'Opc_CodDestinoGeneradoPanelLabel
        '
        Me.Opc_CodDestinoGeneradoPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodDestinoGeneradoPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodDestinoGeneradoPanelLabel.Name = "Opc_CodDestinoGeneradoPanelLabel"
        Me.Opc_CodDestinoGeneradoPanelLabel.Size = New System.Drawing.Size(310, 18)
        Me.Opc_CodDestinoGeneradoPanelLabel.Text = StringResources.StringLookup.GetString(35062)
        '
        'Opc_CodDestinoArchivoLabel
        '
        Me.Opc_CodDestinoArchivoLabel.Location = New System.Drawing.Point(4, 31)
        Me.Opc_CodDestinoArchivoLabel.Name = "Opc_CodDestinoArchivoLabel"
        Me.Opc_CodDestinoArchivoLabel.Size = New System.Drawing.Size(60, 18)
        Me.Opc_CodDestinoArchivoLabel.Text = StringResources.StringLookup.GetString(33446)
        '
        'Opc_CodDestinoArchivoTextBox
        '
        Me.Opc_CodDestinoArchivoTextBox.Location = New System.Drawing.Point(66, 28)
        Me.Opc_CodDestinoArchivoTextBox.Name = "Opc_CodDestinoArchivoTextBox"
        Me.Opc_CodDestinoArchivoTextBox.ReadOnly = True
        Me.Opc_CodDestinoArchivoTextBox.Size = New System.Drawing.Size(248, 20)
        Me.Opc_CodDestinoArchivoTextBox.TabIndex = 29
        '
        'Opc_CodDestinoArchivoInfoLabel
        '
        Me.Opc_CodDestinoArchivoInfoLabel.Location = New System.Drawing.Point(4, 56)
        Me.Opc_CodDestinoArchivoInfoLabel.Name = "Opc_CodDestinoArchivoInfoLabel"
        Me.Opc_CodDestinoArchivoInfoLabel.Size = New System.Drawing.Size(310, 82)
        Me.Opc_CodDestinoArchivoInfoLabel.Text = StringResources.StringLookup.GetString(34238)
        '
        'Opc_CodProcesoPanel
        '
        Me.Opc_CodProcesoPanel.Controls.Add(Me.Opc_CodDestinoProcesoPanelLabel)
        Me.Opc_CodProcesoPanel.Controls.Add(Me.Opc_CodDestinoProcesoRichTextBox)
        Me.Opc_CodProcesoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodProcesoPanel.Location = New System.Drawing.Point(774, 30)
        Me.Opc_CodProcesoPanel.Name = "Opc_CodProcesoPanel"
        Me.Opc_CodProcesoPanel.Size = New System.Drawing.Size(318, 200)
        Me.Opc_CodProcesoPanel.TabIndex = 30
        '
        'Opc_CodDestinoProcesoPanelLabel
        '
        Me.Opc_CodDestinoProcesoPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodDestinoProcesoPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodDestinoProcesoPanelLabel.Name = "Opc_CodDestinoProcesoPanelLabel"
        Me.Opc_CodDestinoProcesoPanelLabel.Size = New System.Drawing.Size(308, 18)
        Me.Opc_CodDestinoProcesoPanelLabel.Text = StringResources.StringLookup.GetString(34026)
        '
        'Opc_CodDestinoProcesoRichTextBox
        '
        Me.Opc_CodDestinoProcesoRichTextBox.Location = New System.Drawing.Point(4, 26)
        Me.Opc_CodDestinoProcesoRichTextBox.Name = "Opc_CodDestinoProcesoRichTextBox"
        Me.Opc_CodDestinoProcesoRichTextBox.ReadOnly = True
        Me.Opc_CodDestinoProcesoRichTextBox.Size = New System.Drawing.Size(308, 168)
        Me.Opc_CodDestinoProcesoRichTextBox.TabIndex = 31
        Me.Opc_CodDestinoProcesoRichTextBox.Text = ""
        '
        'Opc_CodDestinoErrorPanel
        '
        Me.Opc_CodDestinoErrorPanel.Controls.Add(Me.Opc_CodDestinoErrorPanelLabel)
        Me.Opc_CodDestinoErrorPanel.Controls.Add(Me.Opc_CodDestinoErrorMsgRichTextBox)
        Me.Opc_CodDestinoErrorPanel.Controls.Add(Me.Opc_CodDestinoErrorCopyButton)
        Me.Opc_CodDestinoErrorPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodDestinoErrorPanel.Location = New System.Drawing.Point(774, 236)
        Me.Opc_CodDestinoErrorPanel.Name = "Opc_CodDestinoErrorPanel"
        Me.Opc_CodDestinoErrorPanel.Size = New System.Drawing.Size(318, 150)
        Me.Opc_CodDestinoErrorPanel.TabIndex = 32
        '
        'Opc_CodDestinoErrorPanelLabel
        '
        Me.Opc_CodDestinoErrorPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodDestinoErrorPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodDestinoErrorPanelLabel.Name = "Opc_CodDestinoErrorPanelLabel"
        Me.Opc_CodDestinoErrorPanelLabel.Size = New System.Drawing.Size(308, 18)
        Me.Opc_CodDestinoErrorPanelLabel.Text = StringResources.StringLookup.GetString(35440)
        '
        'Opc_CodDestinoErrorMsgRichTextBox
        '
        Me.Opc_CodDestinoErrorMsgRichTextBox.ForeColor = System.Drawing.Color.DarkRed
        Me.Opc_CodDestinoErrorMsgRichTextBox.Location = New System.Drawing.Point(4, 26)
        Me.Opc_CodDestinoErrorMsgRichTextBox.Name = "Opc_CodDestinoErrorMsgRichTextBox"
        Me.Opc_CodDestinoErrorMsgRichTextBox.Size = New System.Drawing.Size(308, 86)
        Me.Opc_CodDestinoErrorMsgRichTextBox.TabIndex = 33
        Me.Opc_CodDestinoErrorMsgRichTextBox.Text = ""
        '
        'Opc_CodDestinoErrorCopyButton
        '
        Me.Opc_CodDestinoErrorCopyButton.Enabled = False
        Me.Opc_CodDestinoErrorCopyButton.Location = New System.Drawing.Point(232, 116)
        Me.Opc_CodDestinoErrorCopyButton.Name = "Opc_CodDestinoErrorCopyButton"
        Me.Opc_CodDestinoErrorCopyButton.Size = New System.Drawing.Size(80, 28)
        Me.Opc_CodDestinoErrorCopyButton.TabIndex = 34
        Me.Opc_CodDestinoErrorCopyButton.Text = "Copiar"
        Me.Opc_CodDestinoErrorCopyButton.UseVisualStyleBackColor = True
        '
        'Opc_CodConfiguracionPanel
        '
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_CodConfiguracionPanelLabel)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_CodConfIdiomaLabel)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_CodConfIdiomaComboBox)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_GenPrioridadLabel)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_GenPrioridadComboBox)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_ConfiguracionGuardarButton)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_OpcDetAdminLabel)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_OpcDetAdminTextBox)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_OpcDetAdminButton)
        Me.Opc_CodConfiguracionPanel.Controls.Add(Me.Opc_OpcDetAdminPictureBox)
        Me.Opc_CodConfiguracionPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_CodConfiguracionPanel.Location = New System.Drawing.Point(774, 392)
        Me.Opc_CodConfiguracionPanel.Name = "Opc_CodConfiguracionPanel"
        Me.Opc_CodConfiguracionPanel.Size = New System.Drawing.Size(318, 156)
        Me.Opc_CodConfiguracionPanel.TabIndex = 35
        '
        'Opc_CodConfiguracionPanelLabel
        '
        Me.Opc_CodConfiguracionPanelLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_CodConfiguracionPanelLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_CodConfiguracionPanelLabel.Name = "Opc_CodConfiguracionPanelLabel"
        Me.Opc_CodConfiguracionPanelLabel.Size = New System.Drawing.Size(308, 18)
        Me.Opc_CodConfiguracionPanelLabel.Text = StringResources.StringLookup.GetString(36018)
        '
        'Opc_CodConfIdiomaLabel
        '
        Me.Opc_CodConfIdiomaLabel.Location = New System.Drawing.Point(4, 31)
        Me.Opc_CodConfIdiomaLabel.Name = "Opc_CodConfIdiomaLabel"
        Me.Opc_CodConfIdiomaLabel.Size = New System.Drawing.Size(100, 18)
        Me.Opc_CodConfIdiomaLabel.Text = StringResources.StringLookup.GetString(36096)
        '
        'Opc_CodConfIdiomaComboBox
        '
        Me.Opc_CodConfIdiomaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_CodConfIdiomaComboBox.FormattingEnabled = True
        Me.Opc_CodConfIdiomaComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(21298), StringResources.StringLookup.GetString(21316)})
        Me.Opc_CodConfIdiomaComboBox.Location = New System.Drawing.Point(108, 28)
        Me.Opc_CodConfIdiomaComboBox.Name = "Opc_CodConfIdiomaComboBox"
        Me.Opc_CodConfIdiomaComboBox.Size = New System.Drawing.Size(204, 21)
        Me.Opc_CodConfIdiomaComboBox.TabIndex = 36
        '
        'Opc_GenPrioridadLabel
        '
        Me.Opc_GenPrioridadLabel.Location = New System.Drawing.Point(4, 61)
        Me.Opc_GenPrioridadLabel.Name = "Opc_GenPrioridadLabel"
        Me.Opc_GenPrioridadLabel.Size = New System.Drawing.Size(100, 18)
        Me.Opc_GenPrioridadLabel.Text = StringResources.StringLookup.GetString(36346)
        '
        'Opc_GenPrioridadComboBox
        '
        Me.Opc_GenPrioridadComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Opc_GenPrioridadComboBox.FormattingEnabled = True
        Me.Opc_GenPrioridadComboBox.Items.AddRange(New Object() {StringResources.StringLookup.GetString(36222), StringResources.StringLookup.GetString(30202), StringResources.StringLookup.GetString(30224), StringResources.StringLookup.GetString(30302), StringResources.StringLookup.GetString(30318), StringResources.StringLookup.GetString(30396), StringResources.StringLookup.GetString(30420)})
        Me.Opc_GenPrioridadComboBox.Location = New System.Drawing.Point(108, 58)
        Me.Opc_GenPrioridadComboBox.Name = "Opc_GenPrioridadComboBox"
        Me.Opc_GenPrioridadComboBox.Size = New System.Drawing.Size(204, 21)
        Me.Opc_GenPrioridadComboBox.TabIndex = 37
        '
        'Opc_ConfiguracionGuardarButton
        '
        Me.Opc_ConfiguracionGuardarButton.Location = New System.Drawing.Point(212, 88)
        Me.Opc_ConfiguracionGuardarButton.Name = "Opc_ConfiguracionGuardarButton"
        Me.Opc_ConfiguracionGuardarButton.Size = New System.Drawing.Size(100, 26)
        Me.Opc_ConfiguracionGuardarButton.TabIndex = 38
        Me.Opc_ConfiguracionGuardarButton.Text = StringResources.StringLookup.GetString(8670)
        Me.Opc_ConfiguracionGuardarButton.UseVisualStyleBackColor = True
        '
        'Opc_OpcDetAdminLabel
        '
        Me.Opc_OpcDetAdminLabel.Location = New System.Drawing.Point(4, 127)
        Me.Opc_OpcDetAdminLabel.Name = "Opc_OpcDetAdminLabel"
        Me.Opc_OpcDetAdminLabel.Size = New System.Drawing.Size(56, 18)
        Me.Opc_OpcDetAdminLabel.Text = "Admin:"
        Me.Opc_OpcDetAdminLabel.Visible = False
        '
        'Opc_OpcDetAdminTextBox
        '
        Me.Opc_OpcDetAdminTextBox.Location = New System.Drawing.Point(62, 124)
        Me.Opc_OpcDetAdminTextBox.Name = "Opc_OpcDetAdminTextBox"
        Me.Opc_OpcDetAdminTextBox.Size = New System.Drawing.Size(150, 20)
        Me.Opc_OpcDetAdminTextBox.TabIndex = 39
        Me.Opc_OpcDetAdminTextBox.UseSystemPasswordChar = True
        Me.Opc_OpcDetAdminTextBox.Visible = False
        '
        'Opc_OpcDetAdminButton
        '
        Me.Opc_OpcDetAdminButton.Location = New System.Drawing.Point(216, 122)
        Me.Opc_OpcDetAdminButton.Name = "Opc_OpcDetAdminButton"
        Me.Opc_OpcDetAdminButton.Size = New System.Drawing.Size(60, 24)
        Me.Opc_OpcDetAdminButton.TabIndex = 40
        Me.Opc_OpcDetAdminButton.Text = "OK"
        Me.Opc_OpcDetAdminButton.UseVisualStyleBackColor = True
        Me.Opc_OpcDetAdminButton.Visible = False
        '
        'Opc_OpcDetAdminPictureBox
        '
        Me.Opc_OpcDetAdminPictureBox.BackColor = System.Drawing.Color.LightGreen
        Me.Opc_OpcDetAdminPictureBox.Location = New System.Drawing.Point(282, 122)
        Me.Opc_OpcDetAdminPictureBox.Name = "Opc_OpcDetAdminPictureBox"
        Me.Opc_OpcDetAdminPictureBox.Size = New System.Drawing.Size(30, 24)
        Me.Opc_OpcDetAdminPictureBox.TabStop = False
        Me.Opc_OpcDetAdminPictureBox.Visible = False
        '
        'Opc_AcercaDePanel
        '
        Me.Opc_AcercaDePanel.Controls.Add(Me.Opc_AcercaDeEmpresaLabel)
        Me.Opc_AcercaDePanel.Controls.Add(Me.Opc_LicenciaCopyLabel)
        Me.Opc_AcercaDePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_AcercaDePanel.Location = New System.Drawing.Point(774, 554)
        Me.Opc_AcercaDePanel.Name = "Opc_AcercaDePanel"
        Me.Opc_AcercaDePanel.Size = New System.Drawing.Size(318, 60)
        Me.Opc_AcercaDePanel.TabIndex = 41
        '
        'Opc_AcercaDeEmpresaLabel
        '
        Me.Opc_AcercaDeEmpresaLabel.Location = New System.Drawing.Point(4, 6)
        Me.Opc_AcercaDeEmpresaLabel.Name = "Opc_AcercaDeEmpresaLabel"
        Me.Opc_AcercaDeEmpresaLabel.Size = New System.Drawing.Size(308, 20)
        Me.Opc_AcercaDeEmpresaLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Opc_LicenciaCopyLabel
        '
        Me.Opc_LicenciaCopyLabel.Location = New System.Drawing.Point(4, 32)
        Me.Opc_LicenciaCopyLabel.Name = "Opc_LicenciaCopyLabel"
        Me.Opc_LicenciaCopyLabel.Size = New System.Drawing.Size(308, 20)
        Me.Opc_LicenciaCopyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Opc_GenMensajesPanel
        '
        Me.Opc_GenMensajesPanel.Controls.Add(Me.Opc_GenMensajesTituloLabel)
        Me.Opc_GenMensajesPanel.Controls.Add(Me.Opc_GenMensajesLabel)
        Me.Opc_GenMensajesPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Opc_GenMensajesPanel.Location = New System.Drawing.Point(774, 620)
        Me.Opc_GenMensajesPanel.Name = "Opc_GenMensajesPanel"
        Me.Opc_GenMensajesPanel.Size = New System.Drawing.Size(318, 76)
        Me.Opc_GenMensajesPanel.TabIndex = 42
        '
        'Opc_GenMensajesTituloLabel
        '
        Me.Opc_GenMensajesTituloLabel.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Opc_GenMensajesTituloLabel.Location = New System.Drawing.Point(4, 4)
        Me.Opc_GenMensajesTituloLabel.Name = "Opc_GenMensajesTituloLabel"
        Me.Opc_GenMensajesTituloLabel.Size = New System.Drawing.Size(308, 18)
        '
        'Opc_GenMensajesLabel
        '
        Me.Opc_GenMensajesLabel.Location = New System.Drawing.Point(4, 26)
        Me.Opc_GenMensajesLabel.Name = "Opc_GenMensajesLabel"
        Me.Opc_GenMensajesLabel.Size = New System.Drawing.Size(308, 44)
        '
        'Opc_CodOrigenStatusLabel
        '
        Me.Opc_CodOrigenStatusLabel.Location = New System.Drawing.Point(8, 706)
        Me.Opc_CodOrigenStatusLabel.Name = "Opc_CodOrigenStatusLabel"
        Me.Opc_CodOrigenStatusLabel.Size = New System.Drawing.Size(758, 22)
        Me.Opc_CodOrigenStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Opc_ProgramaCerrarButton
        '
        Me.Opc_ProgramaCerrarButton.Location = New System.Drawing.Point(992, 702)
        Me.Opc_ProgramaCerrarButton.Name = "Opc_ProgramaCerrarButton"
        Me.Opc_ProgramaCerrarButton.Size = New System.Drawing.Size(100, 28)
        Me.Opc_ProgramaCerrarButton.TabIndex = 43
        Me.Opc_ProgramaCerrarButton.Text = StringResources.StringLookup.GetString(5074)
        Me.Opc_ProgramaCerrarButton.UseVisualStyleBackColor = True
        '
        'FileSelector
        '
        Me.FileSelector.FileName = ""
        '
        'ImageList_GifProcesando / ImageList_GifProcesando_Eng / Gen_ImageList: blank placeholder images
        '
        Me.Gen_ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.Gen_ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.Gen_ImageList.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList_GifProcesando.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList_GifProcesando.ImageSize = New System.Drawing.Size(48, 40)
        Me.ImageList_GifProcesando.Images.Add(New System.Drawing.Bitmap(48, 40))
        Me.ImageList_GifProcesando.Images.Add(New System.Drawing.Bitmap(48, 40))
        Me.ImageList_GifProcesando.Images.Add(New System.Drawing.Bitmap(48, 40))
        Me.ImageList_GifProcesando_Eng.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList_GifProcesando_Eng.ImageSize = New System.Drawing.Size(48, 40)
        Me.ImageList_GifProcesando_Eng.Images.Add(New System.Drawing.Bitmap(48, 40))
        Me.ImageList_GifProcesando_Eng.Images.Add(New System.Drawing.Bitmap(48, 40))
        Me.ImageList_GifProcesando_Eng.Images.Add(New System.Drawing.Bitmap(48, 40))
        '
        'Frm_Codifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 736)
        Me.Controls.Add(Me.Opc_CodOrigenPanel)
        Me.Controls.Add(Me.Opc_CodDestinoPanel)
        Me.Controls.Add(Me.Opc_CodOrigenAccionesPanel)
        Me.Controls.Add(Me.Opc_CodContrasenaPanel)
        Me.Controls.Add(Me.Opc_CodInicialPanel)
        Me.Controls.Add(Me.Opc_CodDestinoGeneradoPanel)
        Me.Controls.Add(Me.Opc_CodProcesoPanel)
        Me.Controls.Add(Me.Opc_CodDestinoErrorPanel)
        Me.Controls.Add(Me.Opc_CodConfiguracionPanel)
        Me.Controls.Add(Me.Opc_AcercaDePanel)
        Me.Controls.Add(Me.Opc_GenMensajesPanel)
        Me.Controls.Add(Me.Opc_CodOrigenStatusLabel)
        Me.Controls.Add(Me.Opc_ProgramaCerrarButton)
        Me.Controls.Add(Me.Opc_MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.Opc_MenuStrip
        Me.Name = "Frm_Codifica"
        Me.Text = StringResources.StringLookup.GetString(38742)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        '
        'Eventos
        '
        AddHandler Me.Load, AddressOf LoadForm
        AddHandler Me.Activated, AddressOf RefreshLabel
        AddHandler Me.FormClosing, AddressOf OnFormClosing
        AddHandler Me.KeyDown, AddressOf OpcDetAdmin_KeyDown
        AddHandler Me.MenuArchivoCerrarToolStripMenuItem.Click, AddressOf ExitAndClose
        AddHandler Me.MenuAyudaActualizacionesToolStripMenuItem.Click, AddressOf MenuAyudaActualizaciones_Click
        AddHandler Me.MenuAyudaLicenciaToolStripMenuItem.Click, AddressOf MenuAyudaLicencia_Click
        AddHandler Me.MenuAyudaAcercaDeToolStripMenuItem.Click, AddressOf MenuAyudaAcercaDe_Click
        AddHandler Me.Opc_CodOrigenRichTextBox.Click, AddressOf OnOriginClick
        AddHandler Me.Opc_CodOrigenRichTextBox.TextChanged, AddressOf RefreshOutput
        AddHandler Me.Opc_CodOrigenRichTextBox.Leave, AddressOf OnPlainTextLeave
        AddHandler Me.Opc_CodOrigenLimpiarButton.Click, AddressOf OrigenLimpiar_Click
        AddHandler Me.Opc_CodOrigenfromFileButton.Click, AddressOf OnImportOriginClick
        AddHandler Me.Opc_CodOrigentoFileButton.Click, AddressOf OnFormValidate
        AddHandler Me.Opc_CodOrigenDeleteSelectedButton.Click, AddressOf OnPlainTextEnter
        AddHandler Me.Opc_CodOrigenCopyButton.Click, AddressOf OrigenCopy_Click
        AddHandler Me.Opc_CodDestinoRichTextBox.Leave, AddressOf OnCipherTextLeave
        AddHandler Me.Opc_CodDestinoDecodeButton.Click, AddressOf OnConversionRequested
        AddHandler Me.Opc_CodDestinoCopyButton.Click, AddressOf DestinoCopy_Click
        AddHandler Me.Opc_CodDestinotoFileButton.Click, AddressOf OnEncodeClick
        AddHandler Me.Opc_CodDestinoDeleteSelectedButton.Click, AddressOf OnCipherTextEnter
        AddHandler Me.Opc_CodDestinoLimpiarButton.Click, AddressOf DestinoLimpiar_Click
        AddHandler Me.Opc_CodInfoAccionComboBox.SelectedIndexChanged, AddressOf InfoAccion_SelectedIndexChanged
        AddHandler Me.Opc_CodInfoEncComboBox.SelectedIndexChanged, AddressOf InfoEnc_SelectedIndexChanged
        AddHandler Me.Opc_CodEstadoButton.Click, AddressOf OnToggleRequested
        AddHandler Me.Opc_CodOrigenArchivoButton.Click, AddressOf Btn_Archivo_Origen_Click_encode
        AddHandler Me.Opc_CodDestinoErrorMsgRichTextBox.TextChanged, AddressOf UpdateButtonState
        AddHandler Me.Opc_CodDestinoErrorMsgRichTextBox.Leave, AddressOf OnOutputTextLeave
        AddHandler Me.Opc_CodDestinoErrorCopyButton.Click, AddressOf DestinoErrorCopy_Click
        AddHandler Me.Opc_CodConfIdiomaComboBox.SelectedIndexChanged, AddressOf OnLanguageChanged
        AddHandler Me.Opc_GenPrioridadComboBox.SelectedIndexChanged, AddressOf OpcGenPrioridad_SelectedIndexChanged
        AddHandler Me.Opc_ConfiguracionGuardarButton.Click, AddressOf OnSaveClick
        AddHandler Me.Opc_OpcDetAdminButton.Click, AddressOf OpcDetAdmin_Click
        AddHandler Me.Opc_ProgramaCerrarButton.Click, AddressOf CheckAndClose
        Me.Opc_MenuStrip.ResumeLayout(False)
        Me.Opc_MenuStrip.PerformLayout()
        Me.Opc_CodOrigenPanel.ResumeLayout(False)
        Me.Opc_CodOrigenPanel.PerformLayout()
        Me.Opc_CodDestinoPanel.ResumeLayout(False)
        Me.Opc_CodDestinoPanel.PerformLayout()
        Me.Opc_CodOrigenAccionesPanel.ResumeLayout(False)
        Me.Opc_CodOrigenAccionesPanel.PerformLayout()
        Me.Opc_CodContrasenaPanel.ResumeLayout(False)
        Me.Opc_CodContrasenaPanel.PerformLayout()
        Me.Opc_CodInicialPanel.ResumeLayout(False)
        Me.Opc_CodInicialPanel.PerformLayout()
        Me.Opc_CodDestinoGeneradoPanel.ResumeLayout(False)
        Me.Opc_CodDestinoGeneradoPanel.PerformLayout()
        Me.Opc_CodProcesoPanel.ResumeLayout(False)
        Me.Opc_CodProcesoPanel.PerformLayout()
        Me.Opc_CodDestinoErrorPanel.ResumeLayout(False)
        Me.Opc_CodDestinoErrorPanel.PerformLayout()
        Me.Opc_CodConfiguracionPanel.ResumeLayout(False)
        Me.Opc_CodConfiguracionPanel.PerformLayout()
        Me.Opc_AcercaDePanel.ResumeLayout(False)
        Me.Opc_AcercaDePanel.PerformLayout()
        Me.Opc_GenMensajesPanel.ResumeLayout(False)
        Me.Opc_GenMensajesPanel.PerformLayout()
        CType(Me.Opc_CodOrigenPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opc_CodDestinoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_GifProcesando, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opc_OpcDetAdminPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
