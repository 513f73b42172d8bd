Namespace Crypto
Partial Class Frm_Licencia
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Licencia))
        Me.AcercaDeInfPanel = New System.Windows.Forms.Panel()
        Me.ProgramaComprarPictureBox = New System.Windows.Forms.PictureBox()
        Me.ProgramaComprarLinkLabel = New System.Windows.Forms.Label()
        Me.LicenciaTipoVersionComboBox = New System.Windows.Forms.ComboBox()
        Me.LicenciaTipoLabel = New System.Windows.Forms.Label()
        Me.LicenciaSerieTextBox = New System.Windows.Forms.TextBox()
        Me.LicenciaSerieLabel = New System.Windows.Forms.Label()
        Me.ProgramaLicenciaLlavePictureBox = New System.Windows.Forms.PictureBox()
        Me.LicenciaMensajeLabel = New System.Windows.Forms.Label()
        Me.LicenciaEmailTextBox = New System.Windows.Forms.TextBox()
        Me.LicenciaEmailLabel = New System.Windows.Forms.Label()
        Me.LicenciaNombreTextBox = New System.Windows.Forms.TextBox()
        Me.LicenciaNombreLabel = New System.Windows.Forms.Label()
        Me.LicenciaValidezVLabel = New System.Windows.Forms.Label()
        Me.LicenciaValidezLabel = New System.Windows.Forms.Label()
        Me.LicenciaCodigoTextBox = New System.Windows.Forms.TextBox()
        Me.LicenciaCodigoLabel = New System.Windows.Forms.Label()
        Me.ProgramaComprarEngPictureBox = New System.Windows.Forms.PictureBox()
        Me.LicenciaSerieSinEncriptarTextBox = New System.Windows.Forms.TextBox()
        Me.LicenciaCopyLabel = New System.Windows.Forms.Label()
        Me.AcercaDePanel = New System.Windows.Forms.Panel()
        Me.LicenciaUsoEspecialVLabel = New System.Windows.Forms.Label()
        Me.AcercaDeEmpresaLabel = New System.Windows.Forms.Label()
        Me.LicenciaGuardarButton = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.LicenciaCerrarButton = New System.Windows.Forms.Button()
        Me.LicenciaAdminCodigoPanel = New System.Windows.Forms.Panel()
        Me.AdminLicenciaTituloLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaSerieTextBox = New System.Windows.Forms.TextBox()
        Me.AdminLicenciaPasos1CLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaExtraerButton = New System.Windows.Forms.Button()
        Me.AdminLicenciaPasos2Label = New System.Windows.Forms.Label()
        Me.AdminLicenciaPasos1Label = New System.Windows.Forms.Label()
        Me.AdminLicenciaCodigoTextBox = New System.Windows.Forms.TextBox()
        Me.AdminLicenciaProgramaCodigoLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaFechaInicioSerieMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.AdminLicenciaFechaInicioSerieLabel = New System.Windows.Forms.Label()
        Me.LicenciaAdminCodigo1Panel = New System.Windows.Forms.Panel()
        Me.AdminLicenciaProgramaCodigoTextBox = New System.Windows.Forms.TextBox()
        Me.AdminLicenciaMiBIOSCodigoTextBox = New System.Windows.Forms.TextBox()
        Me.AdminLicenciaBIOSCodigoTextBox = New System.Windows.Forms.TextBox()
        Me.AdminLicenciaBIOSCodigoLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaStatusCodigoVLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaMiBIOSCodigoButton = New System.Windows.Forms.Button()
        Me.AdminLicenciaStatusCodigoLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaTituloCodigoLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaPasos3Label = New System.Windows.Forms.Label()
        Me.AdminLicenciaDiasCodigoTextBox = New System.Windows.Forms.TextBox()
        Me.AdminLicenciaTipoVersionCodigoLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaDiasCodigoLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaTipoVersionCodigoComboBox = New System.Windows.Forms.ComboBox()
        Me.LicenciaAdminSeriePanel = New System.Windows.Forms.Panel()
        Me.AdminLicenciaPasos4Label = New System.Windows.Forms.Label()
        Me.AdminLicenciaStatusSerieVLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaStatusSerieLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaTituloSerieLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaUsoEspecialSerieLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaUsoEspecialSerieComboBox = New System.Windows.Forms.ComboBox()
        Me.LicenciaAdminSerie1Panel = New System.Windows.Forms.Panel()
        Me.AdminLicenciaPasos5CLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaValidezVLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaPasos5Label = New System.Windows.Forms.Label()
        Me.AdminLicenciaValidezLabel = New System.Windows.Forms.Label()
        Me.AdminLicenciaGenerarButton = New System.Windows.Forms.Button()
        Me.AcercaDeInfPanel.SuspendLayout()
        CType(Me.ProgramaComprarPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgramaLicenciaLlavePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgramaComprarEngPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AcercaDePanel.SuspendLayout()
        Me.LicenciaAdminCodigoPanel.SuspendLayout()
        Me.LicenciaAdminCodigo1Panel.SuspendLayout()
        Me.LicenciaAdminSeriePanel.SuspendLayout()
        Me.LicenciaAdminSerie1Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AcercaDeInfPanel
        '
        Me.AcercaDeInfPanel.Controls.Add(Me.ProgramaComprarPictureBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.ProgramaComprarLinkLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaTipoVersionComboBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaTipoLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaSerieTextBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaSerieLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.ProgramaLicenciaLlavePictureBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaMensajeLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaEmailTextBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaEmailLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaNombreTextBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaNombreLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaValidezVLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaValidezLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaCodigoTextBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaCodigoLabel)
        Me.AcercaDeInfPanel.Controls.Add(Me.ProgramaComprarEngPictureBox)
        Me.AcercaDeInfPanel.Controls.Add(Me.LicenciaSerieSinEncriptarTextBox)
        Me.AcercaDeInfPanel.Location = New System.Drawing.Point(3, 75)
        Me.AcercaDeInfPanel.Name = StringResources.StringLookup.A4K10ZfUtj(4484)
        Me.AcercaDeInfPanel.Size = New System.Drawing.Size(339, 254)
        Me.AcercaDeInfPanel.TabIndex = 3
        '
        'ProgramaComprarPictureBox
        '
        Me.ProgramaComprarPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ProgramaComprarPictureBox.Image = CType(resources.GetObject(StringResources.StringLookup.A4K10ZfUtj(4528)), System.Drawing.Image)
        Me.ProgramaComprarPictureBox.InitialImage = Nothing
        Me.ProgramaComprarPictureBox.Location = New System.Drawing.Point(212, 9)
        Me.ProgramaComprarPictureBox.Name = StringResources.StringLookup.A4K10ZfUtj(4602)
        Me.ProgramaComprarPictureBox.Size = New System.Drawing.Size(63, 62)
        Me.ProgramaComprarPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ProgramaComprarPictureBox.TabIndex = 25
        Me.ProgramaComprarPictureBox.TabStop = False
        '
        'ProgramaComprarLinkLabel
        '
        Me.ProgramaComprarLinkLabel.AutoSize = True
        Me.ProgramaComprarLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ProgramaComprarLinkLabel.Font = New System.Drawing.Font(StringResources.StringLookup.A4K10ZfUtj(4664), 12.0!)
        Me.ProgramaComprarLinkLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.ProgramaComprarLinkLabel.Location = New System.Drawing.Point(208, 70)
        Me.ProgramaComprarLinkLabel.Name = StringResources.StringLookup.A4K10ZfUtj(4704)
        Me.ProgramaComprarLinkLabel.Size = New System.Drawing.Size(76, 20)
        Me.ProgramaComprarLinkLabel.TabIndex = 24
        Me.ProgramaComprarLinkLabel.Text = StringResources.StringLookup.A4K10ZfUtj(4764)
        Me.ProgramaComprarLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LicenciaTipoVersionComboBox
        '
        Me.LicenciaTipoVersionComboBox.FormattingEnabled = True
        Me.LicenciaTipoVersionComboBox.Items.AddRange(New Object() {StringResources.StringLookup.A4K10ZfUtj(7282), StringResources.StringLookup.A4K10ZfUtj(7302), StringResources.StringLookup.A4K10ZfUtj(7328)})
        Me.LicenciaTipoVersionComboBox.Location = New System.Drawing.Point(58, 69)
        Me.LicenciaTipoVersionComboBox.Name = StringResources.StringLookup.A4K10ZfUtj(7346)
        Me.LicenciaTipoVersionComboBox.Size = New System.Drawing.Size(136, 21)
        Me.LicenciaTipoVersionComboBox.TabIndex = 21
        '
        'LicenciaTipoLabel
        '
        Me.LicenciaTipoLabel.AutoSize = True
        Me.LicenciaTipoLabel.Location = New System.Drawing.Point(9, 69)
        Me.LicenciaTipoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(7412)
        Me.LicenciaTipoLabel.Size = New System.Drawing.Size(31, 13)
        Me.LicenciaTipoLabel.TabIndex = 20
        Me.LicenciaTipoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(7458)
        '
        'LicenciaSerieTextBox
        '
        Me.LicenciaSerieTextBox.Location = New System.Drawing.Point(57, 126)
        Me.LicenciaSerieTextBox.Multiline = True
        Me.LicenciaSerieTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(7472)
        Me.LicenciaSerieTextBox.Size = New System.Drawing.Size(272, 50)
        Me.LicenciaSerieTextBox.TabIndex = 19
        '
        'LicenciaSerieLabel
        '
        Me.LicenciaSerieLabel.AutoSize = True
        Me.LicenciaSerieLabel.Location = New System.Drawing.Point(9, 133)
        Me.LicenciaSerieLabel.Name = StringResources.StringLookup.A4K10ZfUtj(7524)
        Me.LicenciaSerieLabel.Size = New System.Drawing.Size(34, 13)
        Me.LicenciaSerieLabel.TabIndex = 18
        Me.LicenciaSerieLabel.Text = StringResources.StringLookup.A4K10ZfUtj(7572)
        '
        'ProgramaLicenciaLlavePictureBox
        '
        Me.ProgramaLicenciaLlavePictureBox.Image = CType(resources.GetObject(StringResources.StringLookup.A4K10ZfUtj(7588)), System.Drawing.Image)
        Me.ProgramaLicenciaLlavePictureBox.InitialImage = Nothing
        Me.ProgramaLicenciaLlavePictureBox.Location = New System.Drawing.Point(290, 9)
        Me.ProgramaLicenciaLlavePictureBox.Name = StringResources.StringLookup.A4K10ZfUtj(7674)
        Me.ProgramaLicenciaLlavePictureBox.Size = New System.Drawing.Size(40, 71)
        Me.ProgramaLicenciaLlavePictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ProgramaLicenciaLlavePictureBox.TabIndex = 17
        Me.ProgramaLicenciaLlavePictureBox.TabStop = False
        '
        'LicenciaMensajeLabel
        '
        Me.LicenciaMensajeLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LicenciaMensajeLabel.Location = New System.Drawing.Point(8, 200)
        Me.LicenciaMensajeLabel.Name = StringResources.StringLookup.A4K10ZfUtj(7748)
        Me.LicenciaMensajeLabel.Size = New System.Drawing.Size(321, 52)
        Me.LicenciaMensajeLabel.TabIndex = 16
        Me.LicenciaMensajeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LicenciaEmailTextBox
        '
        Me.LicenciaEmailTextBox.Location = New System.Drawing.Point(57, 37)
        Me.LicenciaEmailTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(7800)
        Me.LicenciaEmailTextBox.Size = New System.Drawing.Size(137, 20)
        Me.LicenciaEmailTextBox.TabIndex = 15
        '
        'LicenciaEmailLabel
        '
        Me.LicenciaEmailLabel.AutoSize = True
        Me.LicenciaEmailLabel.Location = New System.Drawing.Point(9, 40)
        Me.LicenciaEmailLabel.Name = StringResources.StringLookup.A4K10ZfUtj(7852)
        Me.LicenciaEmailLabel.Size = New System.Drawing.Size(35, 13)
        Me.LicenciaEmailLabel.TabIndex = 14
        Me.LicenciaEmailLabel.Text = StringResources.StringLookup.A4K10ZfUtj(7900)
        '
        'LicenciaNombreTextBox
        '
        Me.LicenciaNombreTextBox.Location = New System.Drawing.Point(57, 9)
        Me.LicenciaNombreTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(7916)
        Me.LicenciaNombreTextBox.Size = New System.Drawing.Size(137, 20)
        Me.LicenciaNombreTextBox.TabIndex = 13
        '
        'LicenciaNombreLabel
        '
        Me.LicenciaNombreLabel.AutoSize = True
        Me.LicenciaNombreLabel.Location = New System.Drawing.Point(9, 12)
        Me.LicenciaNombreLabel.Name = StringResources.StringLookup.A4K10ZfUtj(7970)
        Me.LicenciaNombreLabel.Size = New System.Drawing.Size(47, 13)
        Me.LicenciaNombreLabel.TabIndex = 12
        Me.LicenciaNombreLabel.Text = StringResources.StringLookup.A4K10ZfUtj(8020)
        '
        'LicenciaValidezVLabel
        '
        Me.LicenciaValidezVLabel.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.LicenciaValidezVLabel.Location = New System.Drawing.Point(55, 178)
        Me.LicenciaValidezVLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8038)
        Me.LicenciaValidezVLabel.Size = New System.Drawing.Size(275, 13)
        Me.LicenciaValidezVLabel.TabIndex = 10
        '
        'LicenciaValidezLabel
        '
        Me.LicenciaValidezLabel.AutoSize = True
        Me.LicenciaValidezLabel.Location = New System.Drawing.Point(5, 178)
        Me.LicenciaValidezLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8092)
        Me.LicenciaValidezLabel.Size = New System.Drawing.Size(44, 13)
        Me.LicenciaValidezLabel.TabIndex = 8
        Me.LicenciaValidezLabel.Text = StringResources.StringLookup.A4K10ZfUtj(8144)
        Me.LicenciaValidezLabel.Visible = False
        '
        'LicenciaCodigoTextBox
        '
        Me.LicenciaCodigoTextBox.Location = New System.Drawing.Point(58, 100)
        Me.LicenciaCodigoTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(8164)
        Me.LicenciaCodigoTextBox.ReadOnly = True
        Me.LicenciaCodigoTextBox.Size = New System.Drawing.Size(272, 20)
        Me.LicenciaCodigoTextBox.TabIndex = 6
        '
        'LicenciaCodigoLabel
        '
        Me.LicenciaCodigoLabel.AutoSize = True
        Me.LicenciaCodigoLabel.Location = New System.Drawing.Point(9, 103)
        Me.LicenciaCodigoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8218)
        Me.LicenciaCodigoLabel.Size = New System.Drawing.Size(43, 13)
        Me.LicenciaCodigoLabel.TabIndex = 2
        Me.LicenciaCodigoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(8268)
        '
        'ProgramaComprarEngPictureBox
        '
        Me.ProgramaComprarEngPictureBox.Image = CType(resources.GetObject(StringResources.StringLookup.A4K10ZfUtj(4782)), System.Drawing.Image)
        Me.ProgramaComprarEngPictureBox.InitialImage = Nothing
        Me.ProgramaComprarEngPictureBox.Location = New System.Drawing.Point(212, 9)
        Me.ProgramaComprarEngPictureBox.Name = StringResources.StringLookup.A4K10ZfUtj(4862)
        Me.ProgramaComprarEngPictureBox.Size = New System.Drawing.Size(63, 62)
        Me.ProgramaComprarEngPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ProgramaComprarEngPictureBox.TabIndex = 26
        Me.ProgramaComprarEngPictureBox.TabStop = False
        Me.ProgramaComprarEngPictureBox.Visible = False
        '
        'LicenciaSerieSinEncriptarTextBox
        '
        Me.LicenciaSerieSinEncriptarTextBox.Location = New System.Drawing.Point(57, 127)
        Me.LicenciaSerieSinEncriptarTextBox.Multiline = True
        Me.LicenciaSerieSinEncriptarTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(8286)
        Me.LicenciaSerieSinEncriptarTextBox.ReadOnly = True
        Me.LicenciaSerieSinEncriptarTextBox.Size = New System.Drawing.Size(272, 36)
        Me.LicenciaSerieSinEncriptarTextBox.TabIndex = 27
        Me.LicenciaSerieSinEncriptarTextBox.Visible = False
        '
        'LicenciaCopyLabel
        '
        Me.LicenciaCopyLabel.AutoSize = True
        Me.LicenciaCopyLabel.Location = New System.Drawing.Point(166, 4)
        Me.LicenciaCopyLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8362)
        Me.LicenciaCopyLabel.Size = New System.Drawing.Size(150, 13)
        Me.LicenciaCopyLabel.TabIndex = 4
        Me.LicenciaCopyLabel.Text = StringResources.StringLookup.A4K10ZfUtj(8408)
        Me.LicenciaCopyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AcercaDePanel
        '
        Me.AcercaDePanel.Controls.Add(Me.LicenciaUsoEspecialVLabel)
        Me.AcercaDePanel.Controls.Add(Me.AcercaDeEmpresaLabel)
        Me.AcercaDePanel.Controls.Add(Me.LicenciaCopyLabel)
        Me.AcercaDePanel.Controls.Add(Me.LicenciaGuardarButton)
        Me.AcercaDePanel.Controls.Add(Me.LicenciaCerrarButton)
        Me.AcercaDePanel.Location = New System.Drawing.Point(3, 5)
        Me.AcercaDePanel.Name = StringResources.StringLookup.A4K10ZfUtj(4322)
        Me.AcercaDePanel.Size = New System.Drawing.Size(339, 64)
        Me.AcercaDePanel.TabIndex = 2
        '
        'LicenciaUsoEspecialVLabel
        '
        Me.LicenciaUsoEspecialVLabel.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.LicenciaUsoEspecialVLabel.Location = New System.Drawing.Point(8, 47)
        Me.LicenciaUsoEspecialVLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8472)
        Me.LicenciaUsoEspecialVLabel.Size = New System.Drawing.Size(186, 11)
        Me.LicenciaUsoEspecialVLabel.TabIndex = 23
        Me.LicenciaUsoEspecialVLabel.Visible = False
        '
        'AcercaDeEmpresaLabel
        '
        Me.AcercaDeEmpresaLabel.AutoSize = True
        Me.AcercaDeEmpresaLabel.Font = New System.Drawing.Font(StringResources.StringLookup.A4K10ZfUtj(4664), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcercaDeEmpresaLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.AcercaDeEmpresaLabel.Location = New System.Drawing.Point(15, 17)
        Me.AcercaDeEmpresaLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8534)
        Me.AcercaDeEmpresaLabel.Size = New System.Drawing.Size(134, 26)
        Me.AcercaDeEmpresaLabel.TabIndex = 0
        Me.AcercaDeEmpresaLabel.Text = StringResources.StringLookup.A4K10ZfUtj(8586)
        Me.AcercaDeEmpresaLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LicenciaGuardarButton
        '
        Me.LicenciaGuardarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LicenciaGuardarButton.ImageIndex = 58
        Me.LicenciaGuardarButton.ImageList = Me.ImageList
        Me.LicenciaGuardarButton.Location = New System.Drawing.Point(193, 30)
        Me.LicenciaGuardarButton.Name = StringResources.StringLookup.A4K10ZfUtj(8616)
        Me.LicenciaGuardarButton.Size = New System.Drawing.Size(67, 21)
        Me.LicenciaGuardarButton.TabIndex = 7
        Me.LicenciaGuardarButton.Text = StringResources.StringLookup.A4K10ZfUtj(8670)
        Me.LicenciaGuardarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LicenciaGuardarButton.UseMnemonic = False
        Me.LicenciaGuardarButton.UseVisualStyleBackColor = True
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject(StringResources.StringLookup.A4K10ZfUtj(5090)), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, StringResources.StringLookup.A4K10ZfUtj(5144))
        Me.ImageList.Images.SetKeyName(1, StringResources.StringLookup.A4K10ZfUtj(5176))
        Me.ImageList.Images.SetKeyName(2, StringResources.StringLookup.A4K10ZfUtj(5220))
        Me.ImageList.Images.SetKeyName(3, StringResources.StringLookup.A4K10ZfUtj(5262))
        Me.ImageList.Images.SetKeyName(4, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(5, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(6, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(7, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(8, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(9, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(10, StringResources.StringLookup.A4K10ZfUtj(5338))
        Me.ImageList.Images.SetKeyName(11, StringResources.StringLookup.A4K10ZfUtj(5376))
        Me.ImageList.Images.SetKeyName(12, StringResources.StringLookup.A4K10ZfUtj(5416))
        Me.ImageList.Images.SetKeyName(13, StringResources.StringLookup.A4K10ZfUtj(5460))
        Me.ImageList.Images.SetKeyName(14, StringResources.StringLookup.A4K10ZfUtj(5502))
        Me.ImageList.Images.SetKeyName(15, StringResources.StringLookup.A4K10ZfUtj(5536))
        Me.ImageList.Images.SetKeyName(16, StringResources.StringLookup.A4K10ZfUtj(5578))
        Me.ImageList.Images.SetKeyName(17, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(18, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(19, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(20, StringResources.StringLookup.A4K10ZfUtj(5620))
        Me.ImageList.Images.SetKeyName(21, StringResources.StringLookup.A4K10ZfUtj(5648))
        Me.ImageList.Images.SetKeyName(22, StringResources.StringLookup.A4K10ZfUtj(5686))
        Me.ImageList.Images.SetKeyName(23, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(24, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(25, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(26, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(27, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(28, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(29, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(30, StringResources.StringLookup.A4K10ZfUtj(5718))
        Me.ImageList.Images.SetKeyName(31, StringResources.StringLookup.A4K10ZfUtj(5754))
        Me.ImageList.Images.SetKeyName(32, StringResources.StringLookup.A4K10ZfUtj(5800))
        Me.ImageList.Images.SetKeyName(33, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(34, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(35, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(36, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(37, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(38, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(39, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(40, StringResources.StringLookup.A4K10ZfUtj(5850))
        Me.ImageList.Images.SetKeyName(41, StringResources.StringLookup.A4K10ZfUtj(5888))
        Me.ImageList.Images.SetKeyName(42, StringResources.StringLookup.A4K10ZfUtj(5928))
        Me.ImageList.Images.SetKeyName(43, StringResources.StringLookup.A4K10ZfUtj(5968))
        Me.ImageList.Images.SetKeyName(44, StringResources.StringLookup.A4K10ZfUtj(5998))
        Me.ImageList.Images.SetKeyName(45, StringResources.StringLookup.A4K10ZfUtj(6024))
        Me.ImageList.Images.SetKeyName(46, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(47, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(48, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(49, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(50, StringResources.StringLookup.A4K10ZfUtj(6062))
        Me.ImageList.Images.SetKeyName(51, StringResources.StringLookup.A4K10ZfUtj(6090))
        Me.ImageList.Images.SetKeyName(52, StringResources.StringLookup.A4K10ZfUtj(6118))
        Me.ImageList.Images.SetKeyName(53, StringResources.StringLookup.A4K10ZfUtj(6118))
        Me.ImageList.Images.SetKeyName(54, StringResources.StringLookup.A4K10ZfUtj(6158))
        Me.ImageList.Images.SetKeyName(55, StringResources.StringLookup.A4K10ZfUtj(6190))
        Me.ImageList.Images.SetKeyName(56, StringResources.StringLookup.A4K10ZfUtj(6224))
        Me.ImageList.Images.SetKeyName(57, StringResources.StringLookup.A4K10ZfUtj(6256))
        Me.ImageList.Images.SetKeyName(58, StringResources.StringLookup.A4K10ZfUtj(6290))
        Me.ImageList.Images.SetKeyName(59, StringResources.StringLookup.A4K10ZfUtj(6322))
        Me.ImageList.Images.SetKeyName(60, StringResources.StringLookup.A4K10ZfUtj(6348))
        Me.ImageList.Images.SetKeyName(61, StringResources.StringLookup.A4K10ZfUtj(6380))
        Me.ImageList.Images.SetKeyName(62, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(63, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(64, StringResources.StringLookup.A4K10ZfUtj(6418))
        Me.ImageList.Images.SetKeyName(65, StringResources.StringLookup.A4K10ZfUtj(6456))
        Me.ImageList.Images.SetKeyName(66, StringResources.StringLookup.A4K10ZfUtj(6484))
        Me.ImageList.Images.SetKeyName(67, StringResources.StringLookup.A4K10ZfUtj(6512))
        Me.ImageList.Images.SetKeyName(68, StringResources.StringLookup.A4K10ZfUtj(6546))
        Me.ImageList.Images.SetKeyName(69, StringResources.StringLookup.A4K10ZfUtj(6582))
        Me.ImageList.Images.SetKeyName(70, StringResources.StringLookup.A4K10ZfUtj(6618))
        Me.ImageList.Images.SetKeyName(71, StringResources.StringLookup.A4K10ZfUtj(6652))
        Me.ImageList.Images.SetKeyName(72, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(73, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(74, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(75, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(76, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(77, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(78, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(79, StringResources.StringLookup.A4K10ZfUtj(5302))
        Me.ImageList.Images.SetKeyName(80, StringResources.StringLookup.A4K10ZfUtj(6678))
        Me.ImageList.Images.SetKeyName(81, StringResources.StringLookup.A4K10ZfUtj(6698))
        Me.ImageList.Images.SetKeyName(82, StringResources.StringLookup.A4K10ZfUtj(6718))
        Me.ImageList.Images.SetKeyName(83, StringResources.StringLookup.A4K10ZfUtj(6738))
        Me.ImageList.Images.SetKeyName(84, StringResources.StringLookup.A4K10ZfUtj(6776))
        Me.ImageList.Images.SetKeyName(85, StringResources.StringLookup.A4K10ZfUtj(6808))
        Me.ImageList.Images.SetKeyName(86, StringResources.StringLookup.A4K10ZfUtj(6836))
        Me.ImageList.Images.SetKeyName(87, StringResources.StringLookup.A4K10ZfUtj(6090))
        '
        'LicenciaCerrarButton
        '
        Me.LicenciaCerrarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LicenciaCerrarButton.ImageIndex = 87
        Me.LicenciaCerrarButton.ImageList = Me.ImageList
        Me.LicenciaCerrarButton.Location = New System.Drawing.Point(270, 30)
        Me.LicenciaCerrarButton.Name = StringResources.StringLookup.A4K10ZfUtj(8688)
        Me.LicenciaCerrarButton.Size = New System.Drawing.Size(60, 21)
        Me.LicenciaCerrarButton.TabIndex = 5
        Me.LicenciaCerrarButton.Text = StringResources.StringLookup.A4K10ZfUtj(5074)
        Me.LicenciaCerrarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LicenciaCerrarButton.UseVisualStyleBackColor = True
        '
        'LicenciaAdminCodigoPanel
        '
        Me.LicenciaAdminCodigoPanel.Controls.Add(Me.AdminLicenciaTituloLabel)
        Me.LicenciaAdminCodigoPanel.Controls.Add(Me.AdminLicenciaSerieTextBox)
        Me.LicenciaAdminCodigoPanel.Controls.Add(Me.AdminLicenciaPasos1CLabel)
        Me.LicenciaAdminCodigoPanel.Controls.Add(Me.AdminLicenciaExtraerButton)
        Me.LicenciaAdminCodigoPanel.Controls.Add(Me.AdminLicenciaPasos2Label)
        Me.LicenciaAdminCodigoPanel.Controls.Add(Me.AdminLicenciaPasos1Label)
        Me.LicenciaAdminCodigoPanel.Controls.Add(Me.AdminLicenciaCodigoTextBox)
        Me.LicenciaAdminCodigoPanel.Location = New System.Drawing.Point(346, 5)
        Me.LicenciaAdminCodigoPanel.Name = StringResources.StringLookup.A4K10ZfUtj(8740)
        Me.LicenciaAdminCodigoPanel.Size = New System.Drawing.Size(417, 103)
        Me.LicenciaAdminCodigoPanel.TabIndex = 4
        Me.LicenciaAdminCodigoPanel.Visible = False
        '
        'AdminLicenciaTituloLabel
        '
        Me.AdminLicenciaTituloLabel.AutoSize = True
        Me.AdminLicenciaTituloLabel.Font = New System.Drawing.Font(StringResources.StringLookup.A4K10ZfUtj(4664), 10.0!)
        Me.AdminLicenciaTituloLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.AdminLicenciaTituloLabel.Location = New System.Drawing.Point(221, 5)
        Me.AdminLicenciaTituloLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8800)
        Me.AdminLicenciaTituloLabel.Size = New System.Drawing.Size(187, 18)
        Me.AdminLicenciaTituloLabel.TabIndex = 69
        Me.AdminLicenciaTituloLabel.Text = StringResources.StringLookup.A4K10ZfUtj(8860)
        Me.AdminLicenciaTituloLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AdminLicenciaSerieTextBox
        '
        Me.AdminLicenciaSerieTextBox.Location = New System.Drawing.Point(140, 46)
        Me.AdminLicenciaSerieTextBox.Multiline = True
        Me.AdminLicenciaSerieTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(8916)
        Me.AdminLicenciaSerieTextBox.Size = New System.Drawing.Size(272, 50)
        Me.AdminLicenciaSerieTextBox.TabIndex = 23
        '
        'AdminLicenciaPasos1CLabel
        '
        Me.AdminLicenciaPasos1CLabel.AutoSize = True
        Me.AdminLicenciaPasos1CLabel.Location = New System.Drawing.Point(24, 23)
        Me.AdminLicenciaPasos1CLabel.Name = StringResources.StringLookup.A4K10ZfUtj(8978)
        Me.AdminLicenciaPasos1CLabel.Size = New System.Drawing.Size(110, 13)
        Me.AdminLicenciaPasos1CLabel.TabIndex = 70
        Me.AdminLicenciaPasos1CLabel.Text = StringResources.StringLookup.A4K10ZfUtj(9040)
        '
        'AdminLicenciaExtraerButton
        '
        Me.AdminLicenciaExtraerButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AdminLicenciaExtraerButton.ImageIndex = 86
        Me.AdminLicenciaExtraerButton.ImageList = Me.ImageList
        Me.AdminLicenciaExtraerButton.Location = New System.Drawing.Point(10, 61)
        Me.AdminLicenciaExtraerButton.Name = StringResources.StringLookup.A4K10ZfUtj(9090)
        Me.AdminLicenciaExtraerButton.Size = New System.Drawing.Size(66, 21)
        Me.AdminLicenciaExtraerButton.TabIndex = 9
        Me.AdminLicenciaExtraerButton.Text = StringResources.StringLookup.A4K10ZfUtj(9154)
        Me.AdminLicenciaExtraerButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdminLicenciaExtraerButton.UseMnemonic = False
        Me.AdminLicenciaExtraerButton.UseVisualStyleBackColor = True
        '
        'AdminLicenciaPasos2Label
        '
        Me.AdminLicenciaPasos2Label.AutoSize = True
        Me.AdminLicenciaPasos2Label.Location = New System.Drawing.Point(8, 43)
        Me.AdminLicenciaPasos2Label.Name = StringResources.StringLookup.A4K10ZfUtj(9184)
        Me.AdminLicenciaPasos2Label.Size = New System.Drawing.Size(127, 13)
        Me.AdminLicenciaPasos2Label.TabIndex = 64
        Me.AdminLicenciaPasos2Label.Text = StringResources.StringLookup.A4K10ZfUtj(9244)
        '
        'AdminLicenciaPasos1Label
        '
        Me.AdminLicenciaPasos1Label.AutoSize = True
        Me.AdminLicenciaPasos1Label.Location = New System.Drawing.Point(8, 5)
        Me.AdminLicenciaPasos1Label.Name = StringResources.StringLookup.A4K10ZfUtj(9300)
        Me.AdminLicenciaPasos1Label.Size = New System.Drawing.Size(173, 13)
        Me.AdminLicenciaPasos1Label.TabIndex = 63
        Me.AdminLicenciaPasos1Label.Text = StringResources.StringLookup.A4K10ZfUtj(9360)
        '
        'AdminLicenciaCodigoTextBox
        '
        Me.AdminLicenciaCodigoTextBox.Location = New System.Drawing.Point(140, 23)
        Me.AdminLicenciaCodigoTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(9436)
        Me.AdminLicenciaCodigoTextBox.Size = New System.Drawing.Size(268, 20)
        Me.AdminLicenciaCodigoTextBox.TabIndex = 23
        '
        'LicenciaAdminCodigo1Panel
        '
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaProgramaCodigoTextBox)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaMiBIOSCodigoTextBox)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaBIOSCodigoTextBox)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaBIOSCodigoLabel)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaStatusCodigoVLabel)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaMiBIOSCodigoButton)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaStatusCodigoLabel)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaTituloCodigoLabel)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaPasos3Label)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaDiasCodigoTextBox)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaProgramaCodigoLabel)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaTipoVersionCodigoLabel)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaDiasCodigoLabel)
        Me.LicenciaAdminCodigo1Panel.Controls.Add(Me.AdminLicenciaTipoVersionCodigoComboBox)
        Me.LicenciaAdminCodigo1Panel.Location = New System.Drawing.Point(346, 109)
        Me.LicenciaAdminCodigo1Panel.Name = StringResources.StringLookup.A4K10ZfUtj(9806)
        Me.LicenciaAdminCodigo1Panel.Size = New System.Drawing.Size(417, 88)
        Me.LicenciaAdminCodigo1Panel.TabIndex = 5
        '
        'AdminLicenciaProgramaCodigoTextBox
        '
        Me.AdminLicenciaProgramaCodigoTextBox.Location = New System.Drawing.Point(70, 18)
        Me.AdminLicenciaProgramaCodigoTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(9868)
        Me.AdminLicenciaProgramaCodigoTextBox.Size = New System.Drawing.Size(92, 20)
        Me.AdminLicenciaProgramaCodigoTextBox.TabIndex = 75
        '
        'AdminLicenciaMiBIOSCodigoTextBox
        '
        Me.AdminLicenciaMiBIOSCodigoTextBox.Location = New System.Drawing.Point(246, 43)
        Me.AdminLicenciaMiBIOSCodigoTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(9948)
        Me.AdminLicenciaMiBIOSCodigoTextBox.Size = New System.Drawing.Size(83, 20)
        Me.AdminLicenciaMiBIOSCodigoTextBox.TabIndex = 74
        '
        'AdminLicenciaBIOSCodigoTextBox
        '
        Me.AdminLicenciaBIOSCodigoTextBox.Location = New System.Drawing.Point(153, 44)
        Me.AdminLicenciaBIOSCodigoTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(10024)
        Me.AdminLicenciaBIOSCodigoTextBox.Size = New System.Drawing.Size(86, 20)
        Me.AdminLicenciaBIOSCodigoTextBox.TabIndex = 72
        '
        'AdminLicenciaBIOSCodigoLabel
        '
        Me.AdminLicenciaBIOSCodigoLabel.AutoSize = True
        Me.AdminLicenciaBIOSCodigoLabel.Location = New System.Drawing.Point(114, 45)
        Me.AdminLicenciaBIOSCodigoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(10096)
        Me.AdminLicenciaBIOSCodigoLabel.Size = New System.Drawing.Size(35, 13)
        Me.AdminLicenciaBIOSCodigoLabel.TabIndex = 73
        Me.AdminLicenciaBIOSCodigoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(10164)
        Me.AdminLicenciaBIOSCodigoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AdminLicenciaStatusCodigoVLabel
        '
        Me.AdminLicenciaStatusCodigoVLabel.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.AdminLicenciaStatusCodigoVLabel.Location = New System.Drawing.Point(72, 69)
        Me.AdminLicenciaStatusCodigoVLabel.Name = StringResources.StringLookup.A4K10ZfUtj(10178)
        Me.AdminLicenciaStatusCodigoVLabel.Size = New System.Drawing.Size(336, 13)
        Me.AdminLicenciaStatusCodigoVLabel.TabIndex = 68
        '
        'AdminLicenciaMiBIOSCodigoButton
        '
        Me.AdminLicenciaMiBIOSCodigoButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AdminLicenciaMiBIOSCodigoButton.ImageIndex = 86
        Me.AdminLicenciaMiBIOSCodigoButton.ImageList = Me.ImageList
        Me.AdminLicenciaMiBIOSCodigoButton.Location = New System.Drawing.Point(340, 44)
        Me.AdminLicenciaMiBIOSCodigoButton.Name = StringResources.StringLookup.A4K10ZfUtj(10252)
        Me.AdminLicenciaMiBIOSCodigoButton.Size = New System.Drawing.Size(68, 21)
        Me.AdminLicenciaMiBIOSCodigoButton.TabIndex = 71
        Me.AdminLicenciaMiBIOSCodigoButton.Text = StringResources.StringLookup.A4K10ZfUtj(10326)
        Me.AdminLicenciaMiBIOSCodigoButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdminLicenciaMiBIOSCodigoButton.UseMnemonic = False
        Me.AdminLicenciaMiBIOSCodigoButton.UseVisualStyleBackColor = True
        '
        'AdminLicenciaStatusCodigoLabel
        '
        Me.AdminLicenciaStatusCodigoLabel.AutoSize = True
        Me.AdminLicenciaStatusCodigoLabel.Location = New System.Drawing.Point(11, 69)
        Me.AdminLicenciaStatusCodigoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(10344)
        Me.AdminLicenciaStatusCodigoLabel.Size = New System.Drawing.Size(40, 13)
        Me.AdminLicenciaStatusCodigoLabel.TabIndex = 67
        Me.AdminLicenciaStatusCodigoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(10416)
        Me.AdminLicenciaStatusCodigoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AdminLicenciaTituloCodigoLabel
        '
        Me.AdminLicenciaTituloCodigoLabel.AutoSize = True
        Me.AdminLicenciaTituloCodigoLabel.Font = New System.Drawing.Font(StringResources.StringLookup.A4K10ZfUtj(4664), 10.0!)
        Me.AdminLicenciaTituloCodigoLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.AdminLicenciaTituloCodigoLabel.Location = New System.Drawing.Point(177, -1)
        Me.AdminLicenciaTituloCodigoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(10434)
        Me.AdminLicenciaTituloCodigoLabel.Size = New System.Drawing.Size(231, 18)
        Me.AdminLicenciaTituloCodigoLabel.TabIndex = 9
        Me.AdminLicenciaTituloCodigoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(10506)
        Me.AdminLicenciaTituloCodigoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AdminLicenciaPasos3Label
        '
        Me.AdminLicenciaPasos3Label.AutoSize = True
        Me.AdminLicenciaPasos3Label.Location = New System.Drawing.Point(6, 2)
        Me.AdminLicenciaPasos3Label.Name = StringResources.StringLookup.A4K10ZfUtj(10572)
        Me.AdminLicenciaPasos3Label.Size = New System.Drawing.Size(165, 13)
        Me.AdminLicenciaPasos3Label.TabIndex = 65
        Me.AdminLicenciaPasos3Label.Text = StringResources.StringLookup.A4K10ZfUtj(10632)
        '
        'AdminLicenciaDiasCodigoTextBox
        '
        Me.AdminLicenciaDiasCodigoTextBox.Location = New System.Drawing.Point(70, 44)
        Me.AdminLicenciaDiasCodigoTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(10704)
        Me.AdminLicenciaDiasCodigoTextBox.Size = New System.Drawing.Size(40, 20)
        Me.AdminLicenciaDiasCodigoTextBox.TabIndex = 66
        '
        'AdminLicenciaTipoVersionCodigoLabel
        '
        Me.AdminLicenciaTipoVersionCodigoLabel.AutoSize = True
        Me.AdminLicenciaTipoVersionCodigoLabel.Location = New System.Drawing.Point(199, 23)
        Me.AdminLicenciaTipoVersionCodigoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(10776)
        Me.AdminLicenciaTipoVersionCodigoLabel.Size = New System.Drawing.Size(31, 13)
        Me.AdminLicenciaTipoVersionCodigoLabel.TabIndex = 23
        Me.AdminLicenciaTipoVersionCodigoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(7458)
        '
        'AdminLicenciaDiasCodigoLabel
        '
        Me.AdminLicenciaDiasCodigoLabel.AutoSize = True
        Me.AdminLicenciaDiasCodigoLabel.Location = New System.Drawing.Point(12, 45)
        Me.AdminLicenciaDiasCodigoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(10858)
        Me.AdminLicenciaDiasCodigoLabel.Size = New System.Drawing.Size(31, 13)
        Me.AdminLicenciaDiasCodigoLabel.TabIndex = 67
        Me.AdminLicenciaDiasCodigoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(10926)
        Me.AdminLicenciaDiasCodigoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AdminLicenciaTipoVersionCodigoComboBox
        '
        Me.AdminLicenciaTipoVersionCodigoComboBox.FormattingEnabled = True
        Me.AdminLicenciaTipoVersionCodigoComboBox.Items.AddRange(New Object() {StringResources.StringLookup.A4K10ZfUtj(7282), StringResources.StringLookup.A4K10ZfUtj(7302), StringResources.StringLookup.A4K10ZfUtj(7328)})
        Me.AdminLicenciaTipoVersionCodigoComboBox.Location = New System.Drawing.Point(239, 19)
        Me.AdminLicenciaTipoVersionCodigoComboBox.Name = StringResources.StringLookup.A4K10ZfUtj(10940)
        Me.AdminLicenciaTipoVersionCodigoComboBox.Size = New System.Drawing.Size(169, 21)
        Me.AdminLicenciaTipoVersionCodigoComboBox.TabIndex = 23
        '
        'LicenciaAdminSeriePanel
        '
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaPasos4Label)
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaStatusSerieVLabel)
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaStatusSerieLabel)
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaTituloSerieLabel)
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaFechaInicioSerieLabel)
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaUsoEspecialSerieLabel)
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaUsoEspecialSerieComboBox)
        Me.LicenciaAdminSeriePanel.Controls.Add(Me.AdminLicenciaFechaInicioSerieMaskedTextBox)
        Me.LicenciaAdminSeriePanel.Location = New System.Drawing.Point(346, 200)
        Me.LicenciaAdminSeriePanel.Name = StringResources.StringLookup.A4K10ZfUtj(11028)
        Me.LicenciaAdminSeriePanel.Size = New System.Drawing.Size(417, 63)
        Me.LicenciaAdminSeriePanel.TabIndex = 6
        '
        'AdminLicenciaPasos4Label
        '
        Me.AdminLicenciaPasos4Label.AutoSize = True
        Me.AdminLicenciaPasos4Label.Location = New System.Drawing.Point(9, 2)
        Me.AdminLicenciaPasos4Label.Name = StringResources.StringLookup.A4K10ZfUtj(11086)
        Me.AdminLicenciaPasos4Label.Size = New System.Drawing.Size(165, 13)
        Me.AdminLicenciaPasos4Label.TabIndex = 74
        Me.AdminLicenciaPasos4Label.Text = StringResources.StringLookup.A4K10ZfUtj(11146)
        '
        'AdminLicenciaStatusSerieVLabel
        '
        Me.AdminLicenciaStatusSerieVLabel.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.AdminLicenciaStatusSerieVLabel.Location = New System.Drawing.Point(70, 44)
        Me.AdminLicenciaStatusSerieVLabel.Name = StringResources.StringLookup.A4K10ZfUtj(11220)
        Me.AdminLicenciaStatusSerieVLabel.Size = New System.Drawing.Size(338, 13)
        Me.AdminLicenciaStatusSerieVLabel.TabIndex = 70
        '
        'AdminLicenciaStatusSerieLabel
        '
        Me.AdminLicenciaStatusSerieLabel.AutoSize = True
        Me.AdminLicenciaStatusSerieLabel.Location = New System.Drawing.Point(10, 44)
        Me.AdminLicenciaStatusSerieLabel.Name = StringResources.StringLookup.A4K10ZfUtj(11292)
        Me.AdminLicenciaStatusSerieLabel.Size = New System.Drawing.Size(40, 13)
        Me.AdminLicenciaStatusSerieLabel.TabIndex = 69
        Me.AdminLicenciaStatusSerieLabel.Text = StringResources.StringLookup.A4K10ZfUtj(10416)
        Me.AdminLicenciaStatusSerieLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AdminLicenciaTituloSerieLabel
        '
        Me.AdminLicenciaTituloSerieLabel.AutoSize = True
        Me.AdminLicenciaTituloSerieLabel.Font = New System.Drawing.Font(StringResources.StringLookup.A4K10ZfUtj(4664), 10.0!)
        Me.AdminLicenciaTituloSerieLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.AdminLicenciaTituloSerieLabel.Location = New System.Drawing.Point(194, 0)
        Me.AdminLicenciaTituloSerieLabel.Name = StringResources.StringLookup.A4K10ZfUtj(11362)
        Me.AdminLicenciaTituloSerieLabel.Size = New System.Drawing.Size(214, 18)
        Me.AdminLicenciaTituloSerieLabel.TabIndex = 69
        Me.AdminLicenciaTituloSerieLabel.Text = StringResources.StringLookup.A4K10ZfUtj(11432)
        Me.AdminLicenciaTituloSerieLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AdminLicenciaFechaInicioSerieLabel
        '
        Me.AdminLicenciaFechaInicioSerieLabel.AutoSize = True
        Me.AdminLicenciaFechaInicioSerieLabel.Location = New System.Drawing.Point(10, 23)
        Me.AdminLicenciaFechaInicioSerieLabel.Name = StringResources.StringLookup.A4K10ZfUtj(9696)
        Me.AdminLicenciaFechaInicioSerieLabel.Size = New System.Drawing.Size(68, 13)
        Me.AdminLicenciaFechaInicioSerieLabel.TabIndex = 57
        Me.AdminLicenciaFechaInicioSerieLabel.Text = StringResources.StringLookup.A4K10ZfUtj(9776)
        '
        'AdminLicenciaUsoEspecialSerieLabel
        '
        Me.AdminLicenciaUsoEspecialSerieLabel.AutoSize = True
        Me.AdminLicenciaUsoEspecialSerieLabel.Location = New System.Drawing.Point(168, 24)
        Me.AdminLicenciaUsoEspecialSerieLabel.Name = StringResources.StringLookup.A4K10ZfUtj(11496)
        Me.AdminLicenciaUsoEspecialSerieLabel.Size = New System.Drawing.Size(72, 13)
        Me.AdminLicenciaUsoEspecialSerieLabel.TabIndex = 62
        Me.AdminLicenciaUsoEspecialSerieLabel.Text = StringResources.StringLookup.A4K10ZfUtj(11576)
        '
        'AdminLicenciaUsoEspecialSerieComboBox
        '
        Me.AdminLicenciaUsoEspecialSerieComboBox.FormattingEnabled = True
        Me.AdminLicenciaUsoEspecialSerieComboBox.Items.AddRange(New Object() {StringResources.StringLookup.A4K10ZfUtj(11606), StringResources.StringLookup.A4K10ZfUtj(11624), StringResources.StringLookup.A4K10ZfUtj(11666), StringResources.StringLookup.A4K10ZfUtj(11710), StringResources.StringLookup.A4K10ZfUtj(11754), StringResources.StringLookup.A4K10ZfUtj(11810), StringResources.StringLookup.A4K10ZfUtj(11842), StringResources.StringLookup.A4K10ZfUtj(11864)})
        Me.AdminLicenciaUsoEspecialSerieComboBox.Location = New System.Drawing.Point(246, 21)
        Me.AdminLicenciaUsoEspecialSerieComboBox.Name = StringResources.StringLookup.A4K10ZfUtj(11910)
        Me.AdminLicenciaUsoEspecialSerieComboBox.Size = New System.Drawing.Size(162, 21)
        Me.AdminLicenciaUsoEspecialSerieComboBox.TabIndex = 59
        '
        'LicenciaAdminSerie1Panel
        '
        Me.LicenciaAdminSerie1Panel.Controls.Add(Me.AdminLicenciaPasos5CLabel)
        Me.LicenciaAdminSerie1Panel.Controls.Add(Me.AdminLicenciaValidezVLabel)
        Me.LicenciaAdminSerie1Panel.Controls.Add(Me.AdminLicenciaPasos5Label)
        Me.LicenciaAdminSerie1Panel.Controls.Add(Me.AdminLicenciaValidezLabel)
        Me.LicenciaAdminSerie1Panel.Controls.Add(Me.AdminLicenciaGenerarButton)
        Me.LicenciaAdminSerie1Panel.Location = New System.Drawing.Point(346, 264)
        Me.LicenciaAdminSerie1Panel.Name = StringResources.StringLookup.A4K10ZfUtj(11996)
        Me.LicenciaAdminSerie1Panel.Size = New System.Drawing.Size(417, 59)
        Me.LicenciaAdminSerie1Panel.TabIndex = 7
        '
        'AdminLicenciaPasos5CLabel
        '
        Me.AdminLicenciaPasos5CLabel.AutoSize = True
        Me.AdminLicenciaPasos5CLabel.Location = New System.Drawing.Point(114, 18)
        Me.AdminLicenciaPasos5CLabel.Name = StringResources.StringLookup.A4K10ZfUtj(12056)
        Me.AdminLicenciaPasos5CLabel.Size = New System.Drawing.Size(188, 13)
        Me.AdminLicenciaPasos5CLabel.TabIndex = 77
        Me.AdminLicenciaPasos5CLabel.Text = StringResources.StringLookup.A4K10ZfUtj(12118)
        '
        'AdminLicenciaValidezVLabel
        '
        Me.AdminLicenciaValidezVLabel.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.AdminLicenciaValidezVLabel.Location = New System.Drawing.Point(60, 35)
        Me.AdminLicenciaValidezVLabel.Name = StringResources.StringLookup.A4K10ZfUtj(12202)
        Me.AdminLicenciaValidezVLabel.Size = New System.Drawing.Size(341, 13)
        Me.AdminLicenciaValidezVLabel.TabIndex = 23
        '
        'AdminLicenciaPasos5Label
        '
        Me.AdminLicenciaPasos5Label.AutoSize = True
        Me.AdminLicenciaPasos5Label.Location = New System.Drawing.Point(9, 2)
        Me.AdminLicenciaPasos5Label.Name = StringResources.StringLookup.A4K10ZfUtj(12266)
        Me.AdminLicenciaPasos5Label.Size = New System.Drawing.Size(243, 13)
        Me.AdminLicenciaPasos5Label.TabIndex = 76
        Me.AdminLicenciaPasos5Label.Text = StringResources.StringLookup.A4K10ZfUtj(12326)
        '
        'AdminLicenciaValidezLabel
        '
        Me.AdminLicenciaValidezLabel.AutoSize = True
        Me.AdminLicenciaValidezLabel.Location = New System.Drawing.Point(10, 35)
        Me.AdminLicenciaValidezLabel.Name = StringResources.StringLookup.A4K10ZfUtj(12430)
        Me.AdminLicenciaValidezLabel.Size = New System.Drawing.Size(44, 13)
        Me.AdminLicenciaValidezLabel.TabIndex = 23
        Me.AdminLicenciaValidezLabel.Text = StringResources.StringLookup.A4K10ZfUtj(8144)
        '
        'AdminLicenciaGenerarButton
        '
        Me.AdminLicenciaGenerarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AdminLicenciaGenerarButton.ImageIndex = 86
        Me.AdminLicenciaGenerarButton.ImageList = Me.ImageList
        Me.AdminLicenciaGenerarButton.Location = New System.Drawing.Point(300, 2)
        Me.AdminLicenciaGenerarButton.Name = StringResources.StringLookup.A4K10ZfUtj(12492)
        Me.AdminLicenciaGenerarButton.Size = New System.Drawing.Size(108, 21)
        Me.AdminLicenciaGenerarButton.TabIndex = 8
        Me.AdminLicenciaGenerarButton.Text = StringResources.StringLookup.A4K10ZfUtj(12556)
        Me.AdminLicenciaGenerarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdminLicenciaGenerarButton.UseMnemonic = False
        Me.AdminLicenciaGenerarButton.UseVisualStyleBackColor = True
        '
        'AdminLicenciaFechaInicioSerieMaskedTextBox
        '
        Me.AdminLicenciaFechaInicioSerieMaskedTextBox.Location = New System.Drawing.Point(86, 20)
        Me.AdminLicenciaFechaInicioSerieMaskedTextBox.Mask = StringResources.StringLookup.A4K10ZfUtj(9576)
        Me.AdminLicenciaFechaInicioSerieMaskedTextBox.Name = StringResources.StringLookup.A4K10ZfUtj(9600)
        Me.AdminLicenciaFechaInicioSerieMaskedTextBox.Size = New System.Drawing.Size(76, 20)
        Me.AdminLicenciaFechaInicioSerieMaskedTextBox.TabIndex = 58
        Me.AdminLicenciaFechaInicioSerieMaskedTextBox.ValidatingType = GetType(Date)
        '
        'AdminLicenciaProgramaCodigoLabel
        '
        Me.AdminLicenciaProgramaCodigoLabel.AutoSize = True
        Me.AdminLicenciaProgramaCodigoLabel.Location = New System.Drawing.Point(9, 25)
        Me.AdminLicenciaProgramaCodigoLabel.Name = StringResources.StringLookup.A4K10ZfUtj(9500)
        Me.AdminLicenciaProgramaCodigoLabel.Size = New System.Drawing.Size(55, 13)
        Me.AdminLicenciaProgramaCodigoLabel.TabIndex = 61
        Me.AdminLicenciaProgramaCodigoLabel.Text = StringResources.StringLookup.A4K10ZfUtj(7080)
        Me.AdminLicenciaProgramaCodigoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frm_Licencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 333)
        Me.ControlBox = False
        Me.Controls.Add(Me.LicenciaAdminSerie1Panel)
        Me.Controls.Add(Me.LicenciaAdminSeriePanel)
        Me.Controls.Add(Me.LicenciaAdminCodigo1Panel)
        Me.Controls.Add(Me.LicenciaAdminCodigoPanel)
        Me.Controls.Add(Me.AcercaDeInfPanel)
        Me.Controls.Add(Me.AcercaDePanel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = StringResources.StringLookup.A4K10ZfUtj(12588)
        Me.Text = StringResources.StringLookup.A4K10ZfUtj(12616)
        Me.TopMost = True
        Me.AcercaDeInfPanel.ResumeLayout(False)
        Me.AcercaDeInfPanel.PerformLayout()
        CType(Me.ProgramaComprarPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgramaLicenciaLlavePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgramaComprarEngPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AcercaDePanel.ResumeLayout(False)
        Me.AcercaDePanel.PerformLayout()
        Me.LicenciaAdminCodigoPanel.ResumeLayout(False)
        Me.LicenciaAdminCodigoPanel.PerformLayout()
        Me.LicenciaAdminCodigo1Panel.ResumeLayout(False)
        Me.LicenciaAdminCodigo1Panel.PerformLayout()
        Me.LicenciaAdminSeriePanel.ResumeLayout(False)
        Me.LicenciaAdminSeriePanel.PerformLayout()
        Me.LicenciaAdminSerie1Panel.ResumeLayout(False)
        Me.LicenciaAdminSerie1Panel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
