Namespace Crypto
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Licencia
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        InitializeLicenseForm()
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

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Opc_AcercaDeInfPanel As Panel
    Friend WithEvents Opc_LicenciaCerrarButton As Button
    Friend WithEvents Opc_LicenciaCopyLabel As Label
    Friend WithEvents Opc_LicenciaCodigoLabel As Label
    Friend WithEvents Opc_AcercaDePanel As Panel
    Friend WithEvents Opc_AcercaDeEmpresaLabel As Label
    Friend WithEvents Opc_LicenciaCodigoTextBox As TextBox
    Friend WithEvents Opc_LicenciaValidezLabel As Label
    Friend WithEvents Opc_LicenciaGuardarButton As Button
    Friend WithEvents Opc_LicenciaValidezVLabel As Label
    Friend WithEvents Opc_LicenciaEmailTextBox As TextBox
    Friend WithEvents Opc_LicenciaEmailLabel As Label
    Friend WithEvents Opc_LicenciaNombreTextBox As TextBox
    Friend WithEvents Opc_LicenciaNombreLabel As Label
    Friend WithEvents Opc_LicenciaMensajeLabel As Label
    Friend WithEvents Opc_ProgramaLicenciaLlavePictureBox As PictureBox
    Friend WithEvents Opc_LicenciaSerieTextBox As TextBox
    Friend WithEvents Opc_LicenciaSerieLabel As Label
    Friend WithEvents Opc_LicenciaTipoLabel As Label
    Friend WithEvents Opc_LicenciaTipoVersionComboBox As ComboBox
    Friend WithEvents Opc_LicenciaAdminCodigoPanel As Panel
    Friend WithEvents Opc_AdminLicenciaGenerarButton As Button
    Friend WithEvents Opc_AdminLicenciaFechaInicioSerieMaskedTextBox As MaskedTextBox
    Friend WithEvents Opc_AdminLicenciaFechaInicioSerieLabel As Label
    Friend WithEvents Opc_AdminLicenciaProgramaCodigoLabel As Label
    Friend WithEvents Opc_LicenciaUsoEspecialVLabel As Label
    Friend WithEvents Opc_LicenciaAdminCodigo1Panel As Panel
    Friend WithEvents Opc_AdminLicenciaTituloCodigoLabel As Label
    Friend WithEvents Opc_AdminLicenciaStatusCodigoVLabel As Label
    Friend WithEvents Opc_AdminLicenciaStatusCodigoLabel As Label
    Friend WithEvents Opc_LicenciaAdminSeriePanel As Panel
    Friend WithEvents Opc_AdminLicenciaTituloSerieLabel As Label
    Friend WithEvents Opc_AdminLicenciaStatusSerieVLabel As Label
    Friend WithEvents Opc_AdminLicenciaStatusSerieLabel As Label
    Friend WithEvents Opc_AdminLicenciaCodigoTextBox As TextBox
    Friend WithEvents Opc_AdminLicenciaTipoVersionCodigoComboBox As ComboBox
    Friend WithEvents Opc_AdminLicenciaPasos1Label As Label
    Friend WithEvents Opc_AdminLicenciaPasos3Label As Label
    Friend WithEvents Opc_AdminLicenciaExtraerButton As Button
    Friend WithEvents Opc_AdminLicenciaPasos2Label As Label
    Friend WithEvents Opc_AdminLicenciaDiasCodigoTextBox As TextBox
    Friend WithEvents Opc_AdminLicenciaDiasCodigoLabel As Label
    Friend WithEvents Opc_AdminLicenciaTipoVersionCodigoLabel As Label
    Friend WithEvents Opc_AdminLicenciaTituloLabel As Label
    Friend WithEvents Opc_AdminLicenciaSerieTextBox As TextBox
    Friend WithEvents Opc_AdminLicenciaPasos1CLabel As Label
    Friend WithEvents Opc_AdminLicenciaMiBIOSCodigoTextBox As TextBox
    Friend WithEvents Opc_AdminLicenciaBIOSCodigoTextBox As TextBox
    Friend WithEvents Opc_AdminLicenciaBIOSCodigoLabel As Label
    Friend WithEvents Opc_AdminLicenciaMiBIOSCodigoButton As Button
    Friend WithEvents Opc_AdminLicenciaPasos4Label As Label
    Friend WithEvents Opc_AdminLicenciaUsoEspecialSerieLabel As Label
    Friend WithEvents Opc_AdminLicenciaUsoEspecialSerieComboBox As ComboBox
    Friend WithEvents Opc_LicenciaAdminSerie1Panel As Panel
    Friend WithEvents Opc_AdminLicenciaValidezLabel As Label
    Friend WithEvents Opc_AdminLicenciaValidezVLabel As Label
    Friend WithEvents Opc_AdminLicenciaPasos5Label As Label
    Friend WithEvents Opc_AdminLicenciaProgramaCodigoTextBox As TextBox
    Friend WithEvents Opc_AdminLicenciaPasos5CLabel As Label
    Friend WithEvents Opc_ProgramaComprarLinkLabel As Label
    Friend WithEvents Opc_ProgramaComprarPictureBox As PictureBox
    Friend WithEvents Opc_ProgramaComprarEngPictureBox As PictureBox
    Friend WithEvents Opc_LicenciaSerieSinEncriptarTextBox As TextBox
    Friend WithEvents Gen_ImageList As ImageList
End Class
End Namespace
