Namespace Crypto
Partial Class Frm_Licencia

    ' InitializeComponent nombra los controles sin el prefijo Opc_: cada nombre apunta a su campo Opc_.
    Private Property AcercaDeEmpresaLabel As System.Windows.Forms.Label
        Get
            Return Opc_AcercaDeEmpresaLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AcercaDeEmpresaLabel = value
        End Set
    End Property
    Private Property AcercaDeInfPanel As System.Windows.Forms.Panel
        Get
            Return Opc_AcercaDeInfPanel
        End Get
        Set(value As System.Windows.Forms.Panel)
            Opc_AcercaDeInfPanel = value
        End Set
    End Property
    Private Property AcercaDePanel As System.Windows.Forms.Panel
        Get
            Return Opc_AcercaDePanel
        End Get
        Set(value As System.Windows.Forms.Panel)
            Opc_AcercaDePanel = value
        End Set
    End Property
    Private Property AdminLicenciaBIOSCodigoLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaBIOSCodigoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaBIOSCodigoLabel = value
        End Set
    End Property
    Private Property AdminLicenciaBIOSCodigoTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_AdminLicenciaBIOSCodigoTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_AdminLicenciaBIOSCodigoTextBox = value
        End Set
    End Property
    Private Property AdminLicenciaCodigoTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_AdminLicenciaCodigoTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_AdminLicenciaCodigoTextBox = value
        End Set
    End Property
    Private Property AdminLicenciaDiasCodigoLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaDiasCodigoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaDiasCodigoLabel = value
        End Set
    End Property
    Private Property AdminLicenciaDiasCodigoTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_AdminLicenciaDiasCodigoTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_AdminLicenciaDiasCodigoTextBox = value
        End Set
    End Property
    Private Property AdminLicenciaExtraerButton As System.Windows.Forms.Button
        Get
            Return Opc_AdminLicenciaExtraerButton
        End Get
        Set(value As System.Windows.Forms.Button)
            Opc_AdminLicenciaExtraerButton = value
        End Set
    End Property
    Private Property AdminLicenciaFechaInicioSerieLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaFechaInicioSerieLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaFechaInicioSerieLabel = value
        End Set
    End Property
    Private Property AdminLicenciaFechaInicioSerieMaskedTextBox As System.Windows.Forms.MaskedTextBox
        Get
            Return Opc_AdminLicenciaFechaInicioSerieMaskedTextBox
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Opc_AdminLicenciaFechaInicioSerieMaskedTextBox = value
        End Set
    End Property
    Private Property AdminLicenciaGenerarButton As System.Windows.Forms.Button
        Get
            Return Opc_AdminLicenciaGenerarButton
        End Get
        Set(value As System.Windows.Forms.Button)
            Opc_AdminLicenciaGenerarButton = value
        End Set
    End Property
    Private Property AdminLicenciaMiBIOSCodigoButton As System.Windows.Forms.Button
        Get
            Return Opc_AdminLicenciaMiBIOSCodigoButton
        End Get
        Set(value As System.Windows.Forms.Button)
            Opc_AdminLicenciaMiBIOSCodigoButton = value
        End Set
    End Property
    Private Property AdminLicenciaMiBIOSCodigoTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_AdminLicenciaMiBIOSCodigoTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_AdminLicenciaMiBIOSCodigoTextBox = value
        End Set
    End Property
    Private Property AdminLicenciaPasos1CLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaPasos1CLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaPasos1CLabel = value
        End Set
    End Property
    Private Property AdminLicenciaPasos1Label As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaPasos1Label
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaPasos1Label = value
        End Set
    End Property
    Private Property AdminLicenciaPasos2Label As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaPasos2Label
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaPasos2Label = value
        End Set
    End Property
    Private Property AdminLicenciaPasos3Label As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaPasos3Label
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaPasos3Label = value
        End Set
    End Property
    Private Property AdminLicenciaPasos4Label As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaPasos4Label
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaPasos4Label = value
        End Set
    End Property
    Private Property AdminLicenciaPasos5CLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaPasos5CLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaPasos5CLabel = value
        End Set
    End Property
    Private Property AdminLicenciaPasos5Label As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaPasos5Label
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaPasos5Label = value
        End Set
    End Property
    Private Property AdminLicenciaProgramaCodigoLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaProgramaCodigoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaProgramaCodigoLabel = value
        End Set
    End Property
    Private Property AdminLicenciaProgramaCodigoTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_AdminLicenciaProgramaCodigoTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_AdminLicenciaProgramaCodigoTextBox = value
        End Set
    End Property
    Private Property AdminLicenciaSerieTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_AdminLicenciaSerieTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_AdminLicenciaSerieTextBox = value
        End Set
    End Property
    Private Property AdminLicenciaStatusCodigoLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaStatusCodigoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaStatusCodigoLabel = value
        End Set
    End Property
    Private Property AdminLicenciaStatusCodigoVLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaStatusCodigoVLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaStatusCodigoVLabel = value
        End Set
    End Property
    Private Property AdminLicenciaStatusSerieLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaStatusSerieLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaStatusSerieLabel = value
        End Set
    End Property
    Private Property AdminLicenciaStatusSerieVLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaStatusSerieVLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaStatusSerieVLabel = value
        End Set
    End Property
    Private Property AdminLicenciaTipoVersionCodigoComboBox As System.Windows.Forms.ComboBox
        Get
            Return Opc_AdminLicenciaTipoVersionCodigoComboBox
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Opc_AdminLicenciaTipoVersionCodigoComboBox = value
        End Set
    End Property
    Private Property AdminLicenciaTipoVersionCodigoLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaTipoVersionCodigoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaTipoVersionCodigoLabel = value
        End Set
    End Property
    Private Property AdminLicenciaTituloCodigoLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaTituloCodigoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaTituloCodigoLabel = value
        End Set
    End Property
    Private Property AdminLicenciaTituloLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaTituloLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaTituloLabel = value
        End Set
    End Property
    Private Property AdminLicenciaTituloSerieLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaTituloSerieLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaTituloSerieLabel = value
        End Set
    End Property
    Private Property AdminLicenciaUsoEspecialSerieComboBox As System.Windows.Forms.ComboBox
        Get
            Return Opc_AdminLicenciaUsoEspecialSerieComboBox
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Opc_AdminLicenciaUsoEspecialSerieComboBox = value
        End Set
    End Property
    Private Property AdminLicenciaUsoEspecialSerieLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaUsoEspecialSerieLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaUsoEspecialSerieLabel = value
        End Set
    End Property
    Private Property AdminLicenciaValidezLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaValidezLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaValidezLabel = value
        End Set
    End Property
    Private Property AdminLicenciaValidezVLabel As System.Windows.Forms.Label
        Get
            Return Opc_AdminLicenciaValidezVLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_AdminLicenciaValidezVLabel = value
        End Set
    End Property
    Private Property ImageList As System.Windows.Forms.ImageList
        Get
            Return Gen_ImageList
        End Get
        Set(value As System.Windows.Forms.ImageList)
            Gen_ImageList = value
        End Set
    End Property
    Private Property LicenciaAdminCodigo1Panel As System.Windows.Forms.Panel
        Get
            Return Opc_LicenciaAdminCodigo1Panel
        End Get
        Set(value As System.Windows.Forms.Panel)
            Opc_LicenciaAdminCodigo1Panel = value
        End Set
    End Property
    Private Property LicenciaAdminCodigoPanel As System.Windows.Forms.Panel
        Get
            Return Opc_LicenciaAdminCodigoPanel
        End Get
        Set(value As System.Windows.Forms.Panel)
            Opc_LicenciaAdminCodigoPanel = value
        End Set
    End Property
    Private Property LicenciaAdminSerie1Panel As System.Windows.Forms.Panel
        Get
            Return Opc_LicenciaAdminSerie1Panel
        End Get
        Set(value As System.Windows.Forms.Panel)
            Opc_LicenciaAdminSerie1Panel = value
        End Set
    End Property
    Private Property LicenciaAdminSeriePanel As System.Windows.Forms.Panel
        Get
            Return Opc_LicenciaAdminSeriePanel
        End Get
        Set(value As System.Windows.Forms.Panel)
            Opc_LicenciaAdminSeriePanel = value
        End Set
    End Property
    Private Property LicenciaCerrarButton As System.Windows.Forms.Button
        Get
            Return Opc_LicenciaCerrarButton
        End Get
        Set(value As System.Windows.Forms.Button)
            Opc_LicenciaCerrarButton = value
        End Set
    End Property
    Private Property LicenciaCodigoLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaCodigoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaCodigoLabel = value
        End Set
    End Property
    Private Property LicenciaCodigoTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_LicenciaCodigoTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_LicenciaCodigoTextBox = value
        End Set
    End Property
    Private Property LicenciaCopyLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaCopyLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaCopyLabel = value
        End Set
    End Property
    Private Property LicenciaEmailLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaEmailLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaEmailLabel = value
        End Set
    End Property
    Private Property LicenciaEmailTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_LicenciaEmailTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_LicenciaEmailTextBox = value
        End Set
    End Property
    Private Property LicenciaGuardarButton As System.Windows.Forms.Button
        Get
            Return Opc_LicenciaGuardarButton
        End Get
        Set(value As System.Windows.Forms.Button)
            Opc_LicenciaGuardarButton = value
        End Set
    End Property
    Private Property LicenciaMensajeLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaMensajeLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaMensajeLabel = value
        End Set
    End Property
    Private Property LicenciaNombreLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaNombreLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaNombreLabel = value
        End Set
    End Property
    Private Property LicenciaNombreTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_LicenciaNombreTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_LicenciaNombreTextBox = value
        End Set
    End Property
    Private Property LicenciaSerieLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaSerieLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaSerieLabel = value
        End Set
    End Property
    Private Property LicenciaSerieSinEncriptarTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_LicenciaSerieSinEncriptarTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_LicenciaSerieSinEncriptarTextBox = value
        End Set
    End Property
    Private Property LicenciaSerieTextBox As System.Windows.Forms.TextBox
        Get
            Return Opc_LicenciaSerieTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Opc_LicenciaSerieTextBox = value
        End Set
    End Property
    Private Property LicenciaTipoLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaTipoLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaTipoLabel = value
        End Set
    End Property
    Private Property LicenciaTipoVersionComboBox As System.Windows.Forms.ComboBox
        Get
            Return Opc_LicenciaTipoVersionComboBox
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Opc_LicenciaTipoVersionComboBox = value
        End Set
    End Property
    Private Property LicenciaUsoEspecialVLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaUsoEspecialVLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaUsoEspecialVLabel = value
        End Set
    End Property
    Private Property LicenciaValidezLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaValidezLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaValidezLabel = value
        End Set
    End Property
    Private Property LicenciaValidezVLabel As System.Windows.Forms.Label
        Get
            Return Opc_LicenciaValidezVLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_LicenciaValidezVLabel = value
        End Set
    End Property
    Private Property ProgramaComprarEngPictureBox As System.Windows.Forms.PictureBox
        Get
            Return Opc_ProgramaComprarEngPictureBox
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Opc_ProgramaComprarEngPictureBox = value
        End Set
    End Property
    Private Property ProgramaComprarLinkLabel As System.Windows.Forms.Label
        Get
            Return Opc_ProgramaComprarLinkLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            Opc_ProgramaComprarLinkLabel = value
        End Set
    End Property
    Private Property ProgramaComprarPictureBox As System.Windows.Forms.PictureBox
        Get
            Return Opc_ProgramaComprarPictureBox
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Opc_ProgramaComprarPictureBox = value
        End Set
    End Property
    Private Property ProgramaLicenciaLlavePictureBox As System.Windows.Forms.PictureBox
        Get
            Return Opc_ProgramaLicenciaLlavePictureBox
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Opc_ProgramaLicenciaLlavePictureBox = value
        End Set
    End Property

End Class
End Namespace
