Namespace Crypto
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Mens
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Mens))
        Me.Frm_MensajesPanel = New System.Windows.Forms.Panel()
        Me.Frm_MensajesExLabel = New System.Windows.Forms.Label()
        Me.Frm_MensajesLimpiarButton = New System.Windows.Forms.Button()
        Me.Gen_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Frm_MensajesCerrarButton = New System.Windows.Forms.Button()
        Me.Frm_MensajesTitLabel = New System.Windows.Forms.Label()
        Me.Opc_DetExRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.Gen_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frm_MensajesPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frm_MensajesPanel
        '
        Me.Frm_MensajesPanel.Controls.Add(Me.Frm_MensajesExLabel)
        Me.Frm_MensajesPanel.Controls.Add(Me.Frm_MensajesLimpiarButton)
        Me.Frm_MensajesPanel.Controls.Add(Me.Frm_MensajesCerrarButton)
        Me.Frm_MensajesPanel.Controls.Add(Me.Frm_MensajesTitLabel)
        Me.Frm_MensajesPanel.Controls.Add(Me.Opc_DetExRichTextBox)
        Me.Frm_MensajesPanel.Location = New System.Drawing.Point(1, 2)
        Me.Frm_MensajesPanel.Name = "Frm_MensajesPanel"
        Me.Frm_MensajesPanel.Size = New System.Drawing.Size(660, 425)
        Me.Frm_MensajesPanel.TabIndex = 0
        '
        'Frm_MensajesExLabel
        '
        Me.Frm_MensajesExLabel.AutoSize = True
        Me.Frm_MensajesExLabel.Location = New System.Drawing.Point(64, 12)
        Me.Frm_MensajesExLabel.Name = "Frm_MensajesExLabel"
        Me.Frm_MensajesExLabel.Size = New System.Drawing.Size(0, 13)
        Me.Frm_MensajesExLabel.TabIndex = 5
        '
        'Frm_MensajesLimpiarButton
        '
        Me.Frm_MensajesLimpiarButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Frm_MensajesLimpiarButton.ImageIndex = 70
        Me.Frm_MensajesLimpiarButton.ImageList = Me.Gen_ImageList
        Me.Frm_MensajesLimpiarButton.Location = New System.Drawing.Point(567, 3)
        Me.Frm_MensajesLimpiarButton.Name = "Frm_MensajesLimpiarButton"
        Me.Frm_MensajesLimpiarButton.Size = New System.Drawing.Size(64, 19)
        Me.Frm_MensajesLimpiarButton.TabIndex = 4
        Me.Frm_MensajesLimpiarButton.Text = "Limpiar"
        Me.Frm_MensajesLimpiarButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Frm_MensajesLimpiarButton.UseVisualStyleBackColor = True
        '
        'Gen_ImageList
        '
        Me.Gen_ImageList.ImageStream = CType(resources.GetObject("Gen_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Gen_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.Gen_ImageList.Images.SetKeyName(0, "1479853772_data-sheet.png")
        Me.Gen_ImageList.Images.SetKeyName(1, "1465564271_notepad.png")
        Me.Gen_ImageList.Images.SetKeyName(2, "1437302409_preferences.png")
        Me.Gen_ImageList.Images.SetKeyName(3, "1437303009_remove.png")
        Me.Gen_ImageList.Images.SetKeyName(4, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(5, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(6, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(7, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(8, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(9, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(10, "imagen_10.png")
        Me.Gen_ImageList.Images.SetKeyName(11, "imagen_11.png")
        Me.Gen_ImageList.Images.SetKeyName(12, "imagen_12.png")
        Me.Gen_ImageList.Images.SetKeyName(13, "imagen_13.png")
        Me.Gen_ImageList.Images.SetKeyName(14, "imagen_14.png")
        Me.Gen_ImageList.Images.SetKeyName(15, "imagen_15.png")
        Me.Gen_ImageList.Images.SetKeyName(16, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(17, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(18, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(19, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(20, "imagen_20.png")
        Me.Gen_ImageList.Images.SetKeyName(21, "imagen_21.png")
        Me.Gen_ImageList.Images.SetKeyName(22, "imagen_22.png")
        Me.Gen_ImageList.Images.SetKeyName(23, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(24, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(25, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(26, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(27, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(28, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(29, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(30, "imagen_30.png")
        Me.Gen_ImageList.Images.SetKeyName(31, "imagen_31.png")
        Me.Gen_ImageList.Images.SetKeyName(32, "imagen_32.png")
        Me.Gen_ImageList.Images.SetKeyName(33, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(34, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(35, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(36, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(37, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(38, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(39, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(40, "imagen_40.png")
        Me.Gen_ImageList.Images.SetKeyName(41, "imagen_41.png")
        Me.Gen_ImageList.Images.SetKeyName(42, "imagen_42.png")
        Me.Gen_ImageList.Images.SetKeyName(43, "imagen_43.png")
        Me.Gen_ImageList.Images.SetKeyName(44, "imagen_44.png")
        Me.Gen_ImageList.Images.SetKeyName(45, "imagen_45.png")
        Me.Gen_ImageList.Images.SetKeyName(46, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(47, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(48, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(49, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(50, "imagen_50.png")
        Me.Gen_ImageList.Images.SetKeyName(51, "imagen_51.png")
        Me.Gen_ImageList.Images.SetKeyName(52, "imagen_52.png")
        Me.Gen_ImageList.Images.SetKeyName(53, "imagen_52.png")
        Me.Gen_ImageList.Images.SetKeyName(54, "imagen_54.png")
        Me.Gen_ImageList.Images.SetKeyName(55, "imagen_55.png")
        Me.Gen_ImageList.Images.SetKeyName(56, "imagen_56.png")
        Me.Gen_ImageList.Images.SetKeyName(57, "imagen_57.png")
        Me.Gen_ImageList.Images.SetKeyName(58, "imagen_58.png")
        Me.Gen_ImageList.Images.SetKeyName(59, "imagen_59.png")
        Me.Gen_ImageList.Images.SetKeyName(60, "imagen_60.png")
        Me.Gen_ImageList.Images.SetKeyName(61, "imagen_61.png")
        Me.Gen_ImageList.Images.SetKeyName(62, "imagen_62.png")
        Me.Gen_ImageList.Images.SetKeyName(63, "imagen_63.png")
        Me.Gen_ImageList.Images.SetKeyName(64, "imagen_64.png")
        Me.Gen_ImageList.Images.SetKeyName(65, "imagen_65.png")
        Me.Gen_ImageList.Images.SetKeyName(66, "imagen_66.png")
        Me.Gen_ImageList.Images.SetKeyName(67, "imagen_67.png")
        Me.Gen_ImageList.Images.SetKeyName(68, "imagen_68.png")
        Me.Gen_ImageList.Images.SetKeyName(69, "imagen_69.png")
        Me.Gen_ImageList.Images.SetKeyName(70, "imagen_70.png")
        Me.Gen_ImageList.Images.SetKeyName(71, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(72, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(73, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(74, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(75, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(76, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(77, "imagen_04.png")
        Me.Gen_ImageList.Images.SetKeyName(78, "imagen_04.png")
        '
        'Frm_MensajesCerrarButton
        '
        Me.Frm_MensajesCerrarButton.ImageIndex = 69
        Me.Frm_MensajesCerrarButton.ImageList = Me.Gen_ImageList
        Me.Frm_MensajesCerrarButton.Location = New System.Drawing.Point(637, 5)
        Me.Frm_MensajesCerrarButton.Name = "Frm_MensajesCerrarButton"
        Me.Frm_MensajesCerrarButton.Size = New System.Drawing.Size(20, 18)
        Me.Frm_MensajesCerrarButton.TabIndex = 3
        Me.Frm_MensajesCerrarButton.UseVisualStyleBackColor = True
        '
        'Frm_MensajesTitLabel
        '
        Me.Frm_MensajesTitLabel.AutoSize = True
        Me.Frm_MensajesTitLabel.Location = New System.Drawing.Point(6, 12)
        Me.Frm_MensajesTitLabel.Name = "Frm_MensajesTitLabel"
        Me.Frm_MensajesTitLabel.Size = New System.Drawing.Size(55, 13)
        Me.Frm_MensajesTitLabel.TabIndex = 1
        Me.Frm_MensajesTitLabel.Text = "La información mostrada a continuación es generada por el entorno de ejecución."
        '
        'Opc_DetExRichTextBox
        '
        Me.Opc_DetExRichTextBox.Location = New System.Drawing.Point(3, 28)
        Me.Opc_DetExRichTextBox.Name = "Opc_DetExRichTextBox"
        Me.Opc_DetExRichTextBox.Size = New System.Drawing.Size(654, 394)
        Me.Opc_DetExRichTextBox.TabIndex = 0
        Me.Opc_DetExRichTextBox.Text = ""
        '
        'Frm_Mens
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 429)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frm_MensajesPanel)
        Me.Name = "Frm_Mens"
        Me.Text = "Generación de detalles del error."
        Me.Frm_MensajesPanel.ResumeLayout(False)
        Me.Frm_MensajesPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Frm_MensajesPanel As System.Windows.Forms.Panel
    Friend WithEvents Opc_DetExRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Frm_MensajesTitLabel As System.Windows.Forms.Label
    Friend WithEvents Frm_MensajesCerrarButton As System.Windows.Forms.Button
    Friend WithEvents Frm_MensajesLimpiarButton As System.Windows.Forms.Button
    Friend WithEvents Frm_MensajesExLabel As System.Windows.Forms.Label
    Friend WithEvents Gen_ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Gen_ImageList As System.Windows.Forms.ImageList
End Class
End Namespace
