Namespace WinFormsHelpers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Mensajes
    Inherits System.Windows.Forms.Form

    'Descartar invalidaciones de formulario generadas por el Diseñador de Windows Forms.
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
        Me.Ctrl_Tmr = New System.Windows.Forms.Timer(Me.components)
        Me.Ayt_RTxt1 = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'Ctrl_Tmr
        '
        Me.Ctrl_Tmr.Interval = 10
        '
        'Ayt_RTxt1
        '
        Me.Ayt_RTxt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Ayt_RTxt1.Location = New System.Drawing.Point(620, 175)
        Me.Ayt_RTxt1.Name = "Ayt_RTxt1"
        Me.Ayt_RTxt1.Size = New System.Drawing.Size(100, 96)
        Me.Ayt_RTxt1.TabIndex = 0
        Me.Ayt_RTxt1.Text = ""
        '
        'Frm_Mensajes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(784, 422)
        Me.Controls.Add(Me.Ayt_RTxt1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Frm_Mensajes"
        Me.Text = "Mensaje !"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Ctrl_Tmr As Timer
    Public WithEvents Ayt_RTxt1 As RichTextBox
End Class
End Namespace
