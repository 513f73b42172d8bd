Namespace Crypto
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AcercaDe
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AcercaDe))
        Me.Opc_AcercaDePanel = New System.Windows.Forms.Panel()
        Me.Opc_ProgramaLogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.Opc_AcercaDeInfPanel = New System.Windows.Forms.Panel()
        Me.Opc_ProgramaComprarPictureBox = New System.Windows.Forms.PictureBox()
        Me.Opc_ProgramaComprarLinkLabel = New System.Windows.Forms.Label()
        Me.Opc_ProgramaComprarEngPictureBox = New System.Windows.Forms.PictureBox()
        Me.Opc_ProgramaWebLinkLabel = New System.Windows.Forms.Label()
        Me.Opc_AcercaDeCerrarButton = New System.Windows.Forms.Button()
        Me.Gen_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Opc_AcercaDeCopyLabel = New System.Windows.Forms.Label()
        Me.Opc_AcercaDeProgramaDefLabel = New System.Windows.Forms.Label()
        Me.Opc_AcercaDeProgramaLabel = New System.Windows.Forms.Label()
        Me.Opc_AcercaDeVersionDefLabel = New System.Windows.Forms.Label()
        Me.Opc_AcercaDeVersionLabel = New System.Windows.Forms.Label()
        Me.Opc_AcercaDePanel.SuspendLayout()
        CType(Me.Opc_ProgramaLogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Opc_AcercaDeInfPanel.SuspendLayout()
        CType(Me.Opc_ProgramaComprarPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Opc_ProgramaComprarEngPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Opc_AcercaDePanel
        '
        Me.Opc_AcercaDePanel.Controls.Add(Me.Opc_ProgramaLogoPictureBox)
        Me.Opc_AcercaDePanel.Location = New System.Drawing.Point(12, 12)
        Me.Opc_AcercaDePanel.Name = "Opc_AcercaDePanel"
        Me.Opc_AcercaDePanel.Size = New System.Drawing.Size(263, 64)
        Me.Opc_AcercaDePanel.TabIndex = 0
        '
        'Opc_ProgramaLogoPictureBox
        '
        Me.Opc_ProgramaLogoPictureBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opc_ProgramaLogoPictureBox.Image = CType(resources.GetObject("Opc_ProgramaLogoPictureBox.Image"), System.Drawing.Image)
        Me.Opc_ProgramaLogoPictureBox.InitialImage = Nothing
        Me.Opc_ProgramaLogoPictureBox.Location = New System.Drawing.Point(11, 7)
        Me.Opc_ProgramaLogoPictureBox.Name = "Opc_ProgramaLogoPictureBox"
        Me.Opc_ProgramaLogoPictureBox.Size = New System.Drawing.Size(240, 51)
        Me.Opc_ProgramaLogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Opc_ProgramaLogoPictureBox.TabIndex = 30
        Me.Opc_ProgramaLogoPictureBox.TabStop = False
        '
        'Opc_AcercaDeInfPanel
        '
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_ProgramaComprarPictureBox)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_ProgramaComprarLinkLabel)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_ProgramaComprarEngPictureBox)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_ProgramaWebLinkLabel)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_AcercaDeCerrarButton)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_AcercaDeCopyLabel)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_AcercaDeProgramaDefLabel)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_AcercaDeProgramaLabel)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_AcercaDeVersionDefLabel)
        Me.Opc_AcercaDeInfPanel.Controls.Add(Me.Opc_AcercaDeVersionLabel)
        Me.Opc_AcercaDeInfPanel.Location = New System.Drawing.Point(12, 82)
        Me.Opc_AcercaDeInfPanel.Name = "Opc_AcercaDeInfPanel"
        Me.Opc_AcercaDeInfPanel.Size = New System.Drawing.Size(263, 133)
        Me.Opc_AcercaDeInfPanel.TabIndex = 1
        '
        'Opc_ProgramaComprarPictureBox
        '
        Me.Opc_ProgramaComprarPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Opc_ProgramaComprarPictureBox.Image = CType(resources.GetObject("Opc_ProgramaComprarPictureBox.Image"), System.Drawing.Image)
        Me.Opc_ProgramaComprarPictureBox.InitialImage = Nothing
        Me.Opc_ProgramaComprarPictureBox.Location = New System.Drawing.Point(188, 11)
        Me.Opc_ProgramaComprarPictureBox.Name = "Opc_ProgramaComprarPictureBox"
        Me.Opc_ProgramaComprarPictureBox.Size = New System.Drawing.Size(63, 62)
        Me.Opc_ProgramaComprarPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Opc_ProgramaComprarPictureBox.TabIndex = 28
        Me.Opc_ProgramaComprarPictureBox.TabStop = False
        '
        'Opc_ProgramaComprarLinkLabel
        '
        Me.Opc_ProgramaComprarLinkLabel.AutoSize = True
        Me.Opc_ProgramaComprarLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Opc_ProgramaComprarLinkLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Opc_ProgramaComprarLinkLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Opc_ProgramaComprarLinkLabel.Location = New System.Drawing.Point(184, 72)
        Me.Opc_ProgramaComprarLinkLabel.Name = "Opc_ProgramaComprarLinkLabel"
        Me.Opc_ProgramaComprarLinkLabel.Size = New System.Drawing.Size(76, 20)
        Me.Opc_ProgramaComprarLinkLabel.TabIndex = 27
        Me.Opc_ProgramaComprarLinkLabel.Text = "Comprar"
        Me.Opc_ProgramaComprarLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Opc_ProgramaComprarEngPictureBox
        '
        Me.Opc_ProgramaComprarEngPictureBox.Image = CType(resources.GetObject("Opc_ProgramaComprarEngPictureBox.Image"), System.Drawing.Image)
        Me.Opc_ProgramaComprarEngPictureBox.InitialImage = Nothing
        Me.Opc_ProgramaComprarEngPictureBox.Location = New System.Drawing.Point(188, 11)
        Me.Opc_ProgramaComprarEngPictureBox.Name = "Opc_ProgramaComprarEngPictureBox"
        Me.Opc_ProgramaComprarEngPictureBox.Size = New System.Drawing.Size(63, 62)
        Me.Opc_ProgramaComprarEngPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Opc_ProgramaComprarEngPictureBox.TabIndex = 29
        Me.Opc_ProgramaComprarEngPictureBox.TabStop = False
        Me.Opc_ProgramaComprarEngPictureBox.Visible = False
        '
        'Opc_ProgramaWebLinkLabel
        '
        Me.Opc_ProgramaWebLinkLabel.AutoSize = True
        Me.Opc_ProgramaWebLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Opc_ProgramaWebLinkLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Opc_ProgramaWebLinkLabel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Opc_ProgramaWebLinkLabel.Location = New System.Drawing.Point(8, 72)
        Me.Opc_ProgramaWebLinkLabel.Name = "Opc_ProgramaWebLinkLabel"
        Me.Opc_ProgramaWebLinkLabel.Size = New System.Drawing.Size(106, 14)
        Me.Opc_ProgramaWebLinkLabel.TabIndex = 26
        Me.Opc_ProgramaWebLinkLabel.Text = "www.oblazo.es"
        Me.Opc_ProgramaWebLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Opc_AcercaDeCerrarButton
        '
        Me.Opc_AcercaDeCerrarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Opc_AcercaDeCerrarButton.ImageIndex = 87
        Me.Opc_AcercaDeCerrarButton.ImageList = Me.Gen_ImageList
        Me.Opc_AcercaDeCerrarButton.Location = New System.Drawing.Point(191, 105)
        Me.Opc_AcercaDeCerrarButton.Name = "Opc_AcercaDeCerrarButton"
        Me.Opc_AcercaDeCerrarButton.Size = New System.Drawing.Size(60, 21)
        Me.Opc_AcercaDeCerrarButton.TabIndex = 5
        Me.Opc_AcercaDeCerrarButton.Text = "Cerrar"
        Me.Opc_AcercaDeCerrarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Opc_AcercaDeCerrarButton.UseVisualStyleBackColor = True
        '
        'Gen_ImageList
        '
        Me.Gen_ImageList.ImageStream = CType(resources.GetObject("Gen_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Gen_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.Gen_ImageList.Images.SetKeyName(0, "Sección_Accesos")
        Me.Gen_ImageList.Images.SetKeyName(1, "Sección_Acciones")
        Me.Gen_ImageList.Images.SetKeyName(2, "Conf_Monitores")
        Me.Gen_ImageList.Images.SetKeyName(3, "Herr_Extractor")
        Me.Gen_ImageList.Images.SetKeyName(4, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(5, "Opciones_Accesos_Cortar")
        Me.Gen_ImageList.Images.SetKeyName(6, "Sección_Informacion")
        Me.Gen_ImageList.Images.SetKeyName(7, "Opciones_Acciones_Ver")
        Me.Gen_ImageList.Images.SetKeyName(8, "Sección_Buscar_filtros")
        Me.Gen_ImageList.Images.SetKeyName(9, "central_plegar")
        Me.Gen_ImageList.Images.SetKeyName(10, "Sección_Buscar_Sobre")
        Me.Gen_ImageList.Images.SetKeyName(11, "ajuste")
        Me.Gen_ImageList.Images.SetKeyName(12, "engranaje")
        Me.Gen_ImageList.Images.SetKeyName(13, "Opciones_Acciones_VoltearHorizontal")
        Me.Gen_ImageList.Images.SetKeyName(14, "lupa")
        Me.Gen_ImageList.Images.SetKeyName(15, "Tooltip_OcultarSeccion")
        Me.Gen_ImageList.Images.SetKeyName(16, "Tooltip_MostrarSeccion")
        Me.Gen_ImageList.Images.SetKeyName(17, "Tooltip_ConfigurarPosible_Favorito")
        Me.Gen_ImageList.Images.SetKeyName(18, "Opciones_Atributos_Bat")
        Me.Gen_ImageList.Images.SetKeyName(19, "Opciones_Acciones_Eliminar")
        Me.Gen_ImageList.Images.SetKeyName(20, "Cursor_Arriba_1")
        Me.Gen_ImageList.Images.SetKeyName(21, "Cursor_Arriba_2")
        Me.Gen_ImageList.Images.SetKeyName(22, "Opciones_Acciones_Añadir")
        Me.Gen_ImageList.Images.SetKeyName(23, "Actual_Favorito")
        Me.Gen_ImageList.Images.SetKeyName(24, "Tooltip_ExplorarResultado")
        Me.Gen_ImageList.Images.SetKeyName(25, "Tooltip_Sobre")
        Me.Gen_ImageList.Images.SetKeyName(26, "Opciones_Atributos_Chm")
        Me.Gen_ImageList.Images.SetKeyName(27, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(28, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(29, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(30, "Imagen_30")
        Me.Gen_ImageList.Images.SetKeyName(31, "Imagen_31")
        Me.Gen_ImageList.Images.SetKeyName(32, "Imagen_32")
        Me.Gen_ImageList.Images.SetKeyName(33, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(34, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(35, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(36, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(37, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(38, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(39, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(40, "Imagen_40")
        Me.Gen_ImageList.Images.SetKeyName(41, "Imagen_41")
        Me.Gen_ImageList.Images.SetKeyName(42, "Imagen_42")
        Me.Gen_ImageList.Images.SetKeyName(43, "Imagen_43")
        Me.Gen_ImageList.Images.SetKeyName(44, "Imagen_44")
        Me.Gen_ImageList.Images.SetKeyName(45, "Imagen_45")
        Me.Gen_ImageList.Images.SetKeyName(46, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(47, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(48, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(49, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(50, "Imagen_50")
        Me.Gen_ImageList.Images.SetKeyName(51, "Imagen_51")
        Me.Gen_ImageList.Images.SetKeyName(52, "Imagen_52")
        Me.Gen_ImageList.Images.SetKeyName(53, "Imagen_52")
        Me.Gen_ImageList.Images.SetKeyName(54, "Imagen_54")
        Me.Gen_ImageList.Images.SetKeyName(55, "Imagen_55")
        Me.Gen_ImageList.Images.SetKeyName(56, "Imagen_56")
        Me.Gen_ImageList.Images.SetKeyName(57, "Imagen_57")
        Me.Gen_ImageList.Images.SetKeyName(58, "Imagen_58")
        Me.Gen_ImageList.Images.SetKeyName(59, "Imagen_59")
        Me.Gen_ImageList.Images.SetKeyName(60, "Imagen_60")
        Me.Gen_ImageList.Images.SetKeyName(61, "Imagen_61")
        Me.Gen_ImageList.Images.SetKeyName(62, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(63, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(64, "Imagen_64")
        Me.Gen_ImageList.Images.SetKeyName(65, "Imagen_65")
        Me.Gen_ImageList.Images.SetKeyName(66, "Imagen_66")
        Me.Gen_ImageList.Images.SetKeyName(67, "Imagen_67")
        Me.Gen_ImageList.Images.SetKeyName(68, "Imagen_68")
        Me.Gen_ImageList.Images.SetKeyName(69, "Imagen_69")
        Me.Gen_ImageList.Images.SetKeyName(70, "Imagen_70")
        Me.Gen_ImageList.Images.SetKeyName(71, "Imagen_71")
        Me.Gen_ImageList.Images.SetKeyName(72, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(73, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(74, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(75, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(76, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(77, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(78, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(79, "Opciones_Accesos_Copia")
        Me.Gen_ImageList.Images.SetKeyName(80, "Imagen_80")
        Me.Gen_ImageList.Images.SetKeyName(81, "Imagen_81")
        Me.Gen_ImageList.Images.SetKeyName(82, "Imagen_82")
        Me.Gen_ImageList.Images.SetKeyName(83, "Imagen_83")
        Me.Gen_ImageList.Images.SetKeyName(84, "Imagen_84")
        Me.Gen_ImageList.Images.SetKeyName(85, "Imagen_85")
        Me.Gen_ImageList.Images.SetKeyName(86, "Imagen_86")
        Me.Gen_ImageList.Images.SetKeyName(87, "Imagen_51")
        '
        'Opc_AcercaDeCopyLabel
        '
        Me.Opc_AcercaDeCopyLabel.AutoSize = True
        Me.Opc_AcercaDeCopyLabel.Location = New System.Drawing.Point(3, 109)
        Me.Opc_AcercaDeCopyLabel.Name = "Opc_AcercaDeCopyLabel"
        Me.Opc_AcercaDeCopyLabel.Size = New System.Drawing.Size(133, 13)
        Me.Opc_AcercaDeCopyLabel.TabIndex = 4
        Me.Opc_AcercaDeCopyLabel.Text = "Copyright © 2015"
        Me.Opc_AcercaDeCopyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Opc_AcercaDeProgramaDefLabel
        '
        Me.Opc_AcercaDeProgramaDefLabel.Location = New System.Drawing.Point(69, 11)
        Me.Opc_AcercaDeProgramaDefLabel.Name = "Opc_AcercaDeProgramaDefLabel"
        Me.Opc_AcercaDeProgramaDefLabel.Size = New System.Drawing.Size(92, 13)
        Me.Opc_AcercaDeProgramaDefLabel.TabIndex = 3
        Me.Opc_AcercaDeProgramaDefLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Opc_AcercaDeProgramaLabel
        '
        Me.Opc_AcercaDeProgramaLabel.AutoSize = True
        Me.Opc_AcercaDeProgramaLabel.Location = New System.Drawing.Point(8, 11)
        Me.Opc_AcercaDeProgramaLabel.Name = "Opc_AcercaDeProgramaLabel"
        Me.Opc_AcercaDeProgramaLabel.Size = New System.Drawing.Size(55, 13)
        Me.Opc_AcercaDeProgramaLabel.TabIndex = 2
        Me.Opc_AcercaDeProgramaLabel.Text = "Programa - Versión"
        '
        'Opc_AcercaDeVersionDefLabel
        '
        Me.Opc_AcercaDeVersionDefLabel.Location = New System.Drawing.Point(69, 38)
        Me.Opc_AcercaDeVersionDefLabel.Name = "Opc_AcercaDeVersionDefLabel"
        Me.Opc_AcercaDeVersionDefLabel.Size = New System.Drawing.Size(92, 13)
        Me.Opc_AcercaDeVersionDefLabel.TabIndex = 1
        Me.Opc_AcercaDeVersionDefLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Opc_AcercaDeVersionLabel
        '
        Me.Opc_AcercaDeVersionLabel.AutoSize = True
        Me.Opc_AcercaDeVersionLabel.Location = New System.Drawing.Point(8, 38)
        Me.Opc_AcercaDeVersionLabel.Name = "Opc_AcercaDeVersionLabel"
        Me.Opc_AcercaDeVersionLabel.Size = New System.Drawing.Size(45, 13)
        Me.Opc_AcercaDeVersionLabel.TabIndex = 0
        Me.Opc_AcercaDeVersionLabel.Text = "2.1.0.0"
        '
        'Frm_AcercaDe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 225)
        Me.Controls.Add(Me.Opc_AcercaDeInfPanel)
        Me.Controls.Add(Me.Opc_AcercaDePanel)
        Me.Name = "Frm_AcercaDe"
        Me.Text = "Acerca De"
        Me.Opc_AcercaDePanel.ResumeLayout(False)
        CType(Me.Opc_ProgramaLogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Opc_AcercaDeInfPanel.ResumeLayout(False)
        Me.Opc_AcercaDeInfPanel.PerformLayout()
        CType(Me.Opc_ProgramaComprarPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Opc_ProgramaComprarEngPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Opc_AcercaDePanel As Panel
    Friend WithEvents Opc_AcercaDeInfPanel As Panel
    Friend WithEvents Opc_AcercaDeVersionLabel As Label
    Friend WithEvents Opc_AcercaDeCerrarButton As Button
    Friend WithEvents Opc_AcercaDeCopyLabel As Label
    Friend WithEvents Opc_AcercaDeProgramaDefLabel As Label
    Friend WithEvents Opc_AcercaDeProgramaLabel As Label
    Friend WithEvents Opc_AcercaDeVersionDefLabel As Label
    Friend WithEvents Opc_ProgramaWebLinkLabel As Label
    Friend WithEvents Opc_ProgramaComprarPictureBox As PictureBox
    Friend WithEvents Opc_ProgramaComprarLinkLabel As Label
    Friend WithEvents Opc_ProgramaComprarEngPictureBox As PictureBox
    Friend WithEvents Opc_ProgramaLogoPictureBox As PictureBox
    Friend WithEvents Gen_ImageList As ImageList
End Class
End Namespace
