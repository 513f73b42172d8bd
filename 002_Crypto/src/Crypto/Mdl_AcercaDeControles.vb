Namespace Crypto

''' <summary>
''' Controles de la ventana Acerca de que leen otros archivos.
''' </summary>
Friend Module Mdl_AcercaDeControles

    ''' <summary>
    ''' Each function returns one control field of the form passed in, with no checks; passing
    ''' Nothing throws NullReferenceException.
    ''' </summary>
    Friend Function GetAcercaDeCopyLabel(Form As Frm_AcercaDe) As Label
        Return Form.Opc_AcercaDeCopyLabel
    End Function

    Friend Function GetAcercaDeProgramaDefLabel(Form As Frm_AcercaDe) As Label
        Return Form.Opc_AcercaDeProgramaDefLabel
    End Function

    Friend Function GetAcercaDeVersionDefLabel(Form As Frm_AcercaDe) As Label
        Return Form.Opc_AcercaDeVersionDefLabel
    End Function

    ''' <summary>
    ''' The GetAbout names return Opc_AcercaDeProgramaLabel and Opc_AcercaDeVersionLabel, which are
    ''' separate controls from the Def labels above.
    ''' </summary>
    Friend Function GetAboutProgramLabel(Form As Frm_AcercaDe) As Label
        Return Form.Opc_AcercaDeProgramaLabel
    End Function

    Friend Function GetAboutVersionLabel(Form As Frm_AcercaDe) As Label
        Return Form.Opc_AcercaDeVersionLabel
    End Function

    Friend Function GetAboutCloseButton(Form As Frm_AcercaDe) As Button
        Return Form.Opc_AcercaDeCerrarButton
    End Function

    ''' <summary>
    ''' Returns Opc_ProgramaWebLinkLabel, typed as Label.
    ''' </summary>
    Friend Function GetAboutWebLinkLabel(Form As Frm_AcercaDe) As Label
        Return Form.Opc_ProgramaWebLinkLabel
    End Function

    ''' <summary>
    ''' Frm_Licencia has a field with this same name; Mdl_LicenciaControles returns that one.
    ''' </summary>
    Friend Function GetAboutPurchaseLinkLabel(Form As Frm_AcercaDe) As Label
        Return Form.Opc_ProgramaComprarLinkLabel
    End Function

    Friend Function GetAboutPurchasePictureBox(Form As Frm_AcercaDe) As PictureBox
        Return Form.Opc_ProgramaComprarPictureBox
    End Function

    ''' <summary>
    ''' Kept apart from the other purchase picture box and returned on its own.
    ''' </summary>
    Friend Function GetAboutPurchaseEngPictureBox(Form As Frm_AcercaDe) As PictureBox
        Return Form.Opc_ProgramaComprarEngPictureBox
    End Function

End Module
End Namespace
