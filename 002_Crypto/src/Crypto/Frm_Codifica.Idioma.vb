Option Strict Off
Option Explicit On

Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

#Region "Funciones"

    ''' <summary>
    ''' Sets every caption for the current mode: Modo 0 fills the first branch and Modo 1 the
    ''' second. Any other value changes no caption but still runs ApplyCommonLayout. The about form
    ''' and the licence form are updated here too, so both must exist before this runs.
    ''' </summary>
    Private Sub ApplyModeLayout()
        Try

            ' The two branches are separate If blocks, not ElseIf, so a value other than 0 or 1
            ' skips both. Item indexes set here (0 to 1 for language, 0 to 6 for priority, 0 to 2
            ' for origin) must match the item positions the Modo 1 branch sets.
            If AppContext.AppConfig.ModeHolder.Modo = 0 Then
                SetFormText(Me, StringResources.StringLookup.GetString(38742))
                ' String 32850 is also the third origin combo entry, and 5074 serves every close
                ' caption, so editing one resource entry changes all of those places.
                SetToolStripItemText(GetMenuArchivoToolStripMenuItem(Me), StringResources.StringLookup.GetString(32850))
                SetToolStripItemText(GetMenuAyudaToolStripMenuItem(Me), StringResources.StringLookup.GetString(37136))
                SetToolStripItemText(GetMenuArchivoCerrarToolStripMenuItem(Me), StringResources.StringLookup.GetString(5074))
                SetToolStripItemText(GetMenuAyudaActualizacionesToolStripMenuItem(Me), StringResources.StringLookup.GetString(37334))
                SetToolStripItemText(GetMenuAyudaLicenciaToolStripMenuItem(Me), StringResources.StringLookup.GetString(12616))
                SetToolStripItemText(GetMenuAyudaAcercaDeToolStripMenuItem(Me), StringResources.StringLookup.GetString(7260))
                SetButtonText(GetOpcProgramaCerrarButton(Me), StringResources.StringLookup.GetString(5074))
                SetButtonText(GetOpcConfiguracionGuardarButton(Me), StringResources.StringLookup.GetString(8670))
                SetLabelText(GetOpcCodConfiguracionPanelLabel(Me), StringResources.StringLookup.GetString(36018))
                SetLabelText(GetOpcCodConfIdiomaLabel(Me), StringResources.StringLookup.GetString(36096))
                SetComboItem(GetComboBoxItems(GetOpcCodConfIdiomaComboBox(Me)), 0, StringResources.StringLookup.GetString(21298))
                SetComboItem(GetComboBoxItems(GetOpcCodConfIdiomaComboBox(Me)), 1, StringResources.StringLookup.GetString(21316))
                SetLabelText(GetOpcGenPrioridadLabel(Me), StringResources.StringLookup.GetString(36346))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 0, StringResources.StringLookup.GetString(36222))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 1, StringResources.StringLookup.GetString(30202))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 2, StringResources.StringLookup.GetString(30224))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 3, StringResources.StringLookup.GetString(30302))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 4, StringResources.StringLookup.GetString(30318))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 5, StringResources.StringLookup.GetString(30396))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 6, StringResources.StringLookup.GetString(30420))
                SetLabelText(GetInfoAccionLabel(Me), StringResources.StringLookup.GetString(33790))
                SetLabelText(GetOrigenPanelLabel(Me), StringResources.StringLookup.GetString(33622))
                SetComboItem(GetComboBoxItems(GetInfoAccionComboBox(Me)), 0, StringResources.StringLookup.GetString(33638))
                SetComboItem(GetComboBoxItems(GetInfoAccionComboBox(Me)), 1, StringResources.StringLookup.GetString(33660))
                ' The code, encryption and compression combos share one string for their first
                ' entry.
                SetComboItem(GetComboBoxItems(GetInfoCodComboBox(Me)), 0, StringResources.StringLookup.GetString(14584))
                SetComboItem(GetComboBoxItems(GetInfoEncComboBox(Me)), 0, StringResources.StringLookup.GetString(14584))
                SetComboItem(GetComboBoxItems(GetInfoComComboBox(Me)), 0, StringResources.StringLookup.GetString(14584))
                SetLabelText(GetOrigenAccionesPanelLabel(Me), StringResources.StringLookup.GetString(32440))
                SetLabelText(GetInfoCodLabel(Me), StringResources.StringLookup.GetString(32232))
                SetLabelText(GetInfoEncLabel(Me), StringResources.StringLookup.GetString(31560))
                SetLabelText(GetInfoComLabel(Me), StringResources.StringLookup.GetString(31422))
                SetLabelText(GetInfoOfuLabel(Me), StringResources.StringLookup.GetString(31294))
                SetButtonText(GetCodEstadoButton(Me), StringResources.StringLookup.GetString(31726))
                SetLabelText(GetOrigenContrasenaPanelLabel(Me), StringResources.StringLookup.GetString(31074))
                SetLabelText(GetContrasenaLabel(Me), StringResources.StringLookup.GetString(30978))
                SetLabelText(GetOrigenInicialPanelLabel(Me), StringResources.StringLookup.GetString(33530))
                SetLabelText(GetOrigenArchivoInfoLabel(Me), StringResources.StringLookup.GetString(33288))
                SetLabelText(GetInfoOriLabel(Me), StringResources.StringLookup.GetString(32958))
                SetComboItem(GetComboBoxItems(GetInfoOriComboBox(Me)), 0, StringResources.StringLookup.GetString(32790))
                SetComboItem(GetComboBoxItems(GetInfoOriComboBox(Me)), 1, StringResources.StringLookup.GetString(32804))
                SetComboItem(GetComboBoxItems(GetInfoOriComboBox(Me)), 2, StringResources.StringLookup.GetString(32850))
                SetLabelText(GetInfoDesLabel(Me), StringResources.StringLookup.GetString(34626))
                SetComboItem(GetComboBoxItems(GetInfoDesComboBox(Me)), 0, StringResources.StringLookup.GetString(32790))
                SetComboItem(GetComboBoxItems(GetInfoDesComboBox(Me)), 1, StringResources.StringLookup.GetString(32804))
                SetLabelText(GetArchivoLabel(Me), StringResources.StringLookup.GetString(33446))
                SetLabelText(GetDestinoPanelLabel(Me), StringResources.StringLookup.GetString(34098))
                SetLabelText(GetDestinoProcesoPanelLabel(Me), StringResources.StringLookup.GetString(34026))
                SetLabelText(GetDestinoErrorPanelLabel(Me), StringResources.StringLookup.GetString(35440))
                SetLabelText(GetDestinoArchivoInfoLabel(Me), StringResources.StringLookup.GetString(34238))
                SetLabelText(GetDestinoGeneradoPanelLabel(Me), StringResources.StringLookup.GetString(35062))
                SetLabelText(GetDestinoArchivoLabel(Me), StringResources.StringLookup.GetString(33446))
                ' A NullReferenceException from here on is swallowed with no record. The remaining
                ' captions and ApplyCommonLayout are then skipped and the window is left half
                ' translated.
                SetFormText(Me.Frm_AcercaDe, StringResources.StringLookup.GetString(7260))
                SetLabelText(GetAboutProgramLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(7080))
                SetLabelText(GetAboutVersionLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(7212))
                SetButtonText(GetAboutCloseButton(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(5074))
                SetLabelText(GetAboutWebLinkLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(4982))
                SetFormText(LicenseModule.LicenseForm, StringResources.StringLookup.GetString(12616))
                SetLabelText(GetLicenseNameLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(8020))
                SetLabelText(GetLicenseEmailLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(7900))
                SetLabelText(GetLicenseTypeLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(7458))
                SetLabelText(GetLicenseCodeLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(8268))
                SetLabelText(GetLicenseSerialLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(7572))
                SetLabelText(GetLicenseValidityLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(8144))
                SetButtonText(GetLicenseSaveButton(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(8670))
                SetButtonText(GetLicenseCloseButton(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(5074))
                SetLabelText(GetPurchaseLinkLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(4764))
                ' Element 1 of LateBoundTarget holds the three licence type names. It is filled
                ' here, before the licence combos read it, so they pick up this mode's names. If
                ' the combo lines were moved above these assignments, the combos would keep the
                ' previous mode's names.
                CType(LicenseModule.LateBoundTarget, Object())(1)(0) = StringResources.StringLookup.GetString(7282)
                CType(LicenseModule.LateBoundTarget, Object())(1)(1) = StringResources.StringLookup.GetString(7302)
                ' Index 2 uses string 7328 in both modes.
                CType(LicenseModule.LateBoundTarget, Object())(1)(2) = StringResources.StringLookup.GetString(7328)
                ' Only one of each pair of purchase images is visible at a time. This branch shows
                ' the non-Eng ones and the Modo 1 branch shows the Eng ones.
                SetControlVisible(GetLicensePurchasePictureBox(LicenseModule.LicenseForm), True)
                SetControlVisible(GetLicensePurchaseEngPictureBox(LicenseModule.LicenseForm), False)
                SetControlVisible(GetAboutPurchasePictureBox(Me.Frm_AcercaDe), True)
                SetControlVisible(GetAboutPurchaseEngPictureBox(Me.Frm_AcercaDe), False)
                ' In this branch the about purchase link is set only here. The Modo 1 branch sets
                ' it twice with the same string.
                SetLabelText(GetAboutPurchaseLinkLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(4764))
                ' Both licence combos get the same three entries in the same order, so positions 0
                ' to 2 must mean the same licence type in each.
                SetComboItem(GetComboBoxItems(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm)), 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetComboBoxItems(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm)), 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetComboBoxItems(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm)), 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
                SetComboItem(GetComboBoxItems(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm)), 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetComboBoxItems(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm)), 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetComboBoxItems(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm)), 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
            End If

            ' This branch must cover every control the Modo 0 branch sets. A control missing here
            ' keeps the other language's caption after a switch.
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                SetFormText(Me, StringResources.StringLookup.GetString(38792))
                SetToolStripItemText(GetMenuArchivoToolStripMenuItem(Me), StringResources.StringLookup.GetString(38846))
                SetToolStripItemText(GetMenuAyudaToolStripMenuItem(Me), StringResources.StringLookup.GetString(41708))
                SetToolStripItemText(GetMenuArchivoCerrarToolStripMenuItem(Me), StringResources.StringLookup.GetString(41720))
                SetToolStripItemText(GetMenuAyudaActualizacionesToolStripMenuItem(Me), StringResources.StringLookup.GetString(41734))
                SetToolStripItemText(GetMenuAyudaLicenciaToolStripMenuItem(Me), StringResources.StringLookup.GetString(41770))
                SetToolStripItemText(GetMenuAyudaAcercaDeToolStripMenuItem(Me), StringResources.StringLookup.GetString(41788))
                SetButtonText(GetOpcProgramaCerrarButton(Me), StringResources.StringLookup.GetString(41720))
                SetButtonText(GetOpcConfiguracionGuardarButton(Me), StringResources.StringLookup.GetString(41802))
                SetLabelText(GetOpcCodConfiguracionPanelLabel(Me), StringResources.StringLookup.GetString(41814))
                SetLabelText(GetOpcCodConfIdiomaLabel(Me), StringResources.StringLookup.GetString(41844))
                SetComboItem(GetComboBoxItems(GetOpcCodConfIdiomaComboBox(Me)), 0, StringResources.StringLookup.GetString(41860))
                SetComboItem(GetComboBoxItems(GetOpcCodConfIdiomaComboBox(Me)), 1, StringResources.StringLookup.GetString(41878))
                SetLabelText(GetOpcGenPrioridadLabel(Me), StringResources.StringLookup.GetString(41896))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 0, StringResources.StringLookup.GetString(41918))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 1, StringResources.StringLookup.GetString(30214))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 2, StringResources.StringLookup.GetString(41942))
                ' Priority entry 3 uses string 30302 in both modes.
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 3, StringResources.StringLookup.GetString(30302))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 4, StringResources.StringLookup.GetString(41978))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 5, StringResources.StringLookup.GetString(30408))
                SetComboItem(GetComboBoxItems(GetOpcGenPrioridadComboBox(Me)), 6, StringResources.StringLookup.GetString(30446))
                SetLabelText(GetInfoAccionLabel(Me), StringResources.StringLookup.GetString(42006))
                SetLabelText(GetOrigenPanelLabel(Me), StringResources.StringLookup.GetString(42024))
                SetLabelText(GetOrigenAccionesPanelLabel(Me), StringResources.StringLookup.GetString(42040))
                SetLabelText(GetInfoCodLabel(Me), StringResources.StringLookup.GetString(42058))
                SetLabelText(GetInfoEncLabel(Me), StringResources.StringLookup.GetString(42088))
                SetLabelText(GetInfoComLabel(Me), StringResources.StringLookup.GetString(42114))
                SetLabelText(GetInfoOfuLabel(Me), StringResources.StringLookup.GetString(42142))
                SetButtonText(GetCodEstadoButton(Me), StringResources.StringLookup.GetString(40418))
                SetComboItem(GetComboBoxItems(GetInfoAccionComboBox(Me)), 0, StringResources.StringLookup.GetString(42170))
                SetComboItem(GetComboBoxItems(GetInfoAccionComboBox(Me)), 1, StringResources.StringLookup.GetString(42186))
                SetComboItem(GetComboBoxItems(GetInfoCodComboBox(Me)), 0, StringResources.StringLookup.GetString(42202))
                SetComboItem(GetComboBoxItems(GetInfoEncComboBox(Me)), 0, StringResources.StringLookup.GetString(42202))
                SetComboItem(GetComboBoxItems(GetInfoComComboBox(Me)), 0, StringResources.StringLookup.GetString(42202))
                SetLabelText(GetOrigenContrasenaPanelLabel(Me), StringResources.StringLookup.GetString(42228))
                SetLabelText(GetContrasenaLabel(Me), StringResources.StringLookup.GetString(42270))
                SetLabelText(GetOrigenInicialPanelLabel(Me), StringResources.StringLookup.GetString(42292))
                SetLabelText(GetOrigenArchivoInfoLabel(Me), StringResources.StringLookup.GetString(42306))
                SetLabelText(GetInfoOriLabel(Me), StringResources.StringLookup.GetString(42356))
                SetComboItem(GetComboBoxItems(GetInfoOriComboBox(Me)), 0, StringResources.StringLookup.GetString(30062))
                SetComboItem(GetComboBoxItems(GetInfoOriComboBox(Me)), 1, StringResources.StringLookup.GetString(42386))
                SetComboItem(GetComboBoxItems(GetInfoOriComboBox(Me)), 2, StringResources.StringLookup.GetString(38846))
                SetLabelText(GetInfoDesLabel(Me), StringResources.StringLookup.GetString(42414))
                SetComboItem(GetComboBoxItems(GetInfoDesComboBox(Me)), 0, StringResources.StringLookup.GetString(30062))
                SetComboItem(GetComboBoxItems(GetInfoDesComboBox(Me)), 1, StringResources.StringLookup.GetString(42386))
                SetLabelText(GetArchivoLabel(Me), StringResources.StringLookup.GetString(42446))
                SetLabelText(GetDestinoPanelLabel(Me), StringResources.StringLookup.GetString(42460))
                SetLabelText(GetDestinoProcesoPanelLabel(Me), StringResources.StringLookup.GetString(42486))
                SetLabelText(GetDestinoErrorPanelLabel(Me), StringResources.StringLookup.GetString(42506))
                SetLabelText(GetDestinoArchivoInfoLabel(Me), StringResources.StringLookup.GetString(42522))
                SetLabelText(GetDestinoGeneradoPanelLabel(Me), StringResources.StringLookup.GetString(42566))
                SetLabelText(GetDestinoArchivoLabel(Me), StringResources.StringLookup.GetString(42446))
                SetFormText(Me.Frm_AcercaDe, StringResources.StringLookup.GetString(41788))
                SetLabelText(GetAboutProgramLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(42582))
                SetLabelText(GetAboutVersionLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(42602))
                SetButtonText(GetAboutCloseButton(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(41720))
                SetLabelText(GetAboutWebLinkLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(42622))
                SetLabelText(GetAboutPurchaseLinkLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(42660))
                SetFormText(LicenseModule.LicenseForm, StringResources.StringLookup.GetString(41770))
                SetLabelText(GetLicenseNameLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(42670))
                ' The email label uses string 7900 in both modes.
                SetLabelText(GetLicenseEmailLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(7900))
                SetLabelText(GetLicenseTypeLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(42684))
                SetLabelText(GetLicenseCodeLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(42698))
                SetLabelText(GetLicenseSerialLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(42712))
                SetLabelText(GetLicenseValidityLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(42730))
                SetButtonText(GetLicenseSaveButton(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(41802))
                SetButtonText(GetLicenseCloseButton(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(41720))
                ' Same order rule as in the Modo 0 branch: these names must be written before the
                ' combo lines below read them.
                CType(LicenseModule.LateBoundTarget, Object())(1)(0) = StringResources.StringLookup.GetString(42746)
                CType(LicenseModule.LateBoundTarget, Object())(1)(1) = StringResources.StringLookup.GetString(42758)
                CType(LicenseModule.LateBoundTarget, Object())(1)(2) = StringResources.StringLookup.GetString(7328)
                SetControlVisible(GetLicensePurchasePictureBox(LicenseModule.LicenseForm), False)
                SetControlVisible(GetLicensePurchaseEngPictureBox(LicenseModule.LicenseForm), True)
                ' The licence purchase link is set after the image swap here, while the Modo 0
                ' branch sets it earlier. The order does not matter because the calls are
                ' independent.
                SetLabelText(GetPurchaseLinkLabel(LicenseModule.LicenseForm), StringResources.StringLookup.GetString(42660))
                SetControlVisible(GetAboutPurchasePictureBox(Me.Frm_AcercaDe), False)
                SetControlVisible(GetAboutPurchaseEngPictureBox(Me.Frm_AcercaDe), True)
                SetLabelText(GetAboutPurchaseLinkLabel(Me.Frm_AcercaDe), StringResources.StringLookup.GetString(42660))
                SetComboItem(GetComboBoxItems(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm)), 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetComboBoxItems(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm)), 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetComboBoxItems(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm)), 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
                SetComboItem(GetComboBoxItems(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm)), 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetComboBoxItems(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm)), 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetComboBoxItems(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm)), 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
            End If

            ' Runs after either branch, or alone when Modo is neither 0 nor 1. It is skipped when
            ' any caption call above throws.
            ApplyCommonLayout()

        Catch ex As System.Threading.ThreadAbortException
        Catch ex_ As ObjectDisposedException
        Catch ex_argu As NullReferenceException
        Catch ex__arg As Exception
            ' ThreadAbortException, ObjectDisposedException and NullReferenceException are caught
            ' silently above, so only other exceptions reach this point. On .NET Framework a
            ' ThreadAbortException is raised again by the runtime at the end of its catch block.
            _formOptions.ErrorFcn = True
            _formOptions.ErrorExcp = ex__arg
            ' Error code 1 is recorded for any failure of this method, whatever the exception
            ' type.
            _formOptions.ErrorCod = 1
            ' The default message text is used for every mode except 1, including modes that set
            ' no captions.
            Dim mensaje As String = StringResources.StringLookup.GetString(42786)
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                mensaje = StringResources.StringLookup.GetString(42858)
            End If
            ' Built as base text, then a separator string, then the exception's HResult, then
            ' string 308, then the exception text.
            mensaje = mensaje & StringResources.StringLookup.GetString(42922) & CStr(ex__arg.HResult) & StringResources.StringLookup.GetString(308) & ex__arg.ToString()
            ' The message is stored even when there is no display to write it to, so it can be
            ' read later.
            _formOptions.ErrorMensaje = mensaje
            ' Without a display object the failure is only kept in _formOptions and nothing is
            ' shown.
            If _formOptions.ErrorMensajesObj IsNot Nothing Then
                WriteEncodedText(_formOptions.ErrorMensajesObj, mensaje, Nothing, True, True, False, False)
            End If
        End Try
    End Sub

#End Region
End Class
End Namespace
