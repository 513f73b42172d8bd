' Applies the texts of one of two display modes to the main encoding form, its About form and the
' license form held by LicenseModule. ApplyModeLayout reads AppContext.AppConfig.ModeHolder.Modo
' and, for 0 or 1, sets captions, labels, buttons and combo box entries from numbered strings
' looked up in StringResources.StringLookup. It also switches which purchase picture box is
' visible, and fills three entries reached through LicenseModule.LateBoundTarget before copying
' them into two license combo boxes. ApplyCommonLayout then runs whatever the mode value is, and
' failures other than thread aborts, disposed objects and null references are recorded in
' _formOptions.
Option Strict Off
Option Explicit On

Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

#Region "Funciones"

    ''' <summary>
    ''' Rewrites every mode-dependent text in one pass, so it can be called again after the mode
    ''' changes to relabel forms that already exist. Any Modo value other than 0 or 1 leaves all
    ''' texts as they were and goes straight to ApplyCommonLayout.
    ''' </summary>
    Private Sub ApplyModeLayout()
        ' Everything below, including ApplyCommonLayout, is inside the Try, so an exception
        ' partway through leaves some controls relabelled and the rest unchanged.
        Try

            ' The two mode blocks are separate If statements rather than If/ElseIf, but they test
            ' different values of the same field, so at most one of them runs per call.
            If AppContext.AppConfig.ModeHolder.Modo = 0 Then
                Me.Text = StringResources.StringLookup.GetString(38742)
                ' The same string id is reused wherever the same text is wanted, for example 5074
                ' for the Close menu item, the Close button, the About close button and the
                ' license close button. Changing one id therefore affects only that control, while
                ' changing the string behind an id affects all of them.
                GetMenuArchivoToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(32850)
                GetMenuAyudaToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(37136)
                GetMenuArchivoCerrarToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(5074)
                GetMenuAyudaActualizacionesToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(37334)
                GetMenuAyudaLicenciaToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(12616)
                GetMenuAyudaAcercaDeToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(7260)
                GetOpcProgramaCerrarButton(Me).Text = StringResources.StringLookup.GetString(5074)
                GetOpcConfiguracionGuardarButton(Me).Text = StringResources.StringLookup.GetString(8670)
                GetOpcCodConfiguracionPanelLabel(Me).Text = StringResources.StringLookup.GetString(36018)
                GetOpcCodConfIdiomaLabel(Me).Text = StringResources.StringLookup.GetString(36096)
                ' Combo box entries are addressed by position, so the index order here must match
                ' the order the rest of the code expects when it reads SelectedIndex. Reordering
                ' these lines without reordering the indices does not change which entry is which.
                SetComboItem(GetOpcCodConfIdiomaComboBox(Me).Items, 0, StringResources.StringLookup.GetString(21298))
                SetComboItem(GetOpcCodConfIdiomaComboBox(Me).Items, 1, StringResources.StringLookup.GetString(21316))
                GetOpcGenPrioridadLabel(Me).Text = StringResources.StringLookup.GetString(36346)
                ' The priority combo box is filled at positions 0 through 6, seven entries in all.
                ' The mode 1 block writes the same seven positions, so both modes offer the same
                ' number of choices in the same order.
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 0, StringResources.StringLookup.GetString(36222))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 1, StringResources.StringLookup.GetString(30202))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 2, StringResources.StringLookup.GetString(30224))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 3, StringResources.StringLookup.GetString(30302))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 4, StringResources.StringLookup.GetString(30318))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 5, StringResources.StringLookup.GetString(30396))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 6, StringResources.StringLookup.GetString(30420))
                GetInfoAccionLabel(Me).Text = StringResources.StringLookup.GetString(33790)
                GetOrigenPanelLabel(Me).Text = StringResources.StringLookup.GetString(33622)
                SetComboItem(GetInfoAccionComboBox(Me).Items, 0, StringResources.StringLookup.GetString(33638))
                SetComboItem(GetInfoAccionComboBox(Me).Items, 1, StringResources.StringLookup.GetString(33660))
                ' The first entry of the three combo boxes for coding, encryption and compression
                ' all receive the same string, 14584, so they always show identical text for their
                ' first choice.
                SetComboItem(GetInfoCodComboBox(Me).Items, 0, StringResources.StringLookup.GetString(14584))
                SetComboItem(GetInfoEncComboBox(Me).Items, 0, StringResources.StringLookup.GetString(14584))
                SetComboItem(GetInfoComComboBox(Me).Items, 0, StringResources.StringLookup.GetString(14584))
                GetOrigenAccionesPanelLabel(Me).Text = StringResources.StringLookup.GetString(32440)
                GetInfoCodLabel(Me).Text = StringResources.StringLookup.GetString(32232)
                GetInfoEncLabel(Me).Text = StringResources.StringLookup.GetString(31560)
                GetInfoComLabel(Me).Text = StringResources.StringLookup.GetString(31422)
                GetInfoOfuLabel(Me).Text = StringResources.StringLookup.GetString(31294)
                GetCodEstadoButton(Me).Text = StringResources.StringLookup.GetString(31726)
                GetOrigenContrasenaPanelLabel(Me).Text = StringResources.StringLookup.GetString(31074)
                GetContrasenaLabel(Me).Text = StringResources.StringLookup.GetString(30978)
                GetOrigenInicialPanelLabel(Me).Text = StringResources.StringLookup.GetString(33530)
                GetOrigenArchivoInfoLabel(Me).Text = StringResources.StringLookup.GetString(33288)
                GetInfoOriLabel(Me).Text = StringResources.StringLookup.GetString(32958)
                SetComboItem(GetInfoOriComboBox(Me).Items, 0, StringResources.StringLookup.GetString(32790))
                SetComboItem(GetInfoOriComboBox(Me).Items, 1, StringResources.StringLookup.GetString(32804))
                ' Position 2 of the origin combo box reuses id 32850, the same string as the File
                ' menu caption set above. The destination combo box below only has positions 0 and
                ' 1 written.
                SetComboItem(GetInfoOriComboBox(Me).Items, 2, StringResources.StringLookup.GetString(32850))
                GetInfoDesLabel(Me).Text = StringResources.StringLookup.GetString(34626)
                SetComboItem(GetInfoDesComboBox(Me).Items, 0, StringResources.StringLookup.GetString(32790))
                SetComboItem(GetInfoDesComboBox(Me).Items, 1, StringResources.StringLookup.GetString(32804))
                GetArchivoLabel(Me).Text = StringResources.StringLookup.GetString(33446)
                GetDestinoPanelLabel(Me).Text = StringResources.StringLookup.GetString(34098)
                GetDestinoProcesoPanelLabel(Me).Text = StringResources.StringLookup.GetString(34026)
                GetDestinoErrorPanelLabel(Me).Text = StringResources.StringLookup.GetString(35440)
                GetDestinoArchivoInfoLabel(Me).Text = StringResources.StringLookup.GetString(34238)
                GetDestinoGeneradoPanelLabel(Me).Text = StringResources.StringLookup.GetString(35062)
                GetDestinoArchivoLabel(Me).Text = StringResources.StringLookup.GetString(33446)
                ' The About form is reached through the Me.Frm_AcercaDe member, so it must already
                ' be assigned here. If it is Nothing, the NullReferenceException catch below ends
                ' the method silently and the remaining controls and ApplyCommonLayout are
                ' skipped.
                Me.Frm_AcercaDe.Text = StringResources.StringLookup.GetString(7260)
                GetAboutProgramLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(7080)
                GetAboutVersionLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(7212)
                GetAboutCloseButton(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(5074)
                GetAboutWebLinkLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(4982)
                ' The license form lives in LicenseModule rather than on this form, so these
                ' assignments change a form that other code may also be showing.
                LicenseModule.LicenseForm.Text = StringResources.StringLookup.GetString(12616)
                GetLicenseNameLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(8020)
                GetLicenseEmailLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(7900)
                GetLicenseTypeLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(7458)
                GetLicenseCodeLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(8268)
                GetLicenseSerialLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(7572)
                GetLicenseValidityLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(8144)
                GetLicenseSaveButton(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(8670)
                GetLicenseCloseButton(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(5074)
                GetPurchaseLinkLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(4764)
                ' With Option Strict Off, LateBoundTarget is cast to an Object array and its
                ' element 1 is indexed late-bound at run time. That element must support an index
                ' of at least 2, or the write throws and falls into the generic catch below.
                CType(LicenseModule.LateBoundTarget, Object())(1)(0) = StringResources.StringLookup.GetString(7282)
                CType(LicenseModule.LateBoundTarget, Object())(1)(1) = StringResources.StringLookup.GetString(7302)
                CType(LicenseModule.LateBoundTarget, Object())(1)(2) = StringResources.StringLookup.GetString(7328)
                ' Mode 0 shows the plain purchase picture boxes and hides the Eng ones on both the
                ' license and About forms. Mode 1 does the opposite, so exactly one of each pair
                ' is visible after either block runs.
                GetLicensePurchasePictureBox(LicenseModule.LicenseForm).Visible = True
                GetLicensePurchaseEngPictureBox(LicenseModule.LicenseForm).Visible = False
                GetAboutPurchasePictureBox(Me.Frm_AcercaDe).Visible = True
                GetAboutPurchaseEngPictureBox(Me.Frm_AcercaDe).Visible = False
                GetAboutPurchaseLinkLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(4764)
                ' These combo entries are read back from the three values written just above. They
                ' must follow those writes, or the combo boxes would receive whatever texts the
                ' slot held before this call.
                SetComboItem(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm).Items, 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm).Items, 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm).Items, 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
                SetComboItem(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm).Items, 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm).Items, 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm).Items, 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
            End If

            ' The mode 1 block covers the same controls as mode 0, though some statements come in
            ' a different order, so a control added to one block must also be added to the other
            ' or it keeps the previous mode's text.
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                Me.Text = StringResources.StringLookup.GetString(38792)
                GetMenuArchivoToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(38846)
                GetMenuAyudaToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(41708)
                GetMenuArchivoCerrarToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(41720)
                GetMenuAyudaActualizacionesToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(41734)
                GetMenuAyudaLicenciaToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(41770)
                GetMenuAyudaAcercaDeToolStripMenuItem(Me).Text = StringResources.StringLookup.GetString(41788)
                GetOpcProgramaCerrarButton(Me).Text = StringResources.StringLookup.GetString(41720)
                GetOpcConfiguracionGuardarButton(Me).Text = StringResources.StringLookup.GetString(41802)
                GetOpcCodConfiguracionPanelLabel(Me).Text = StringResources.StringLookup.GetString(41814)
                GetOpcCodConfIdiomaLabel(Me).Text = StringResources.StringLookup.GetString(41844)
                SetComboItem(GetOpcCodConfIdiomaComboBox(Me).Items, 0, StringResources.StringLookup.GetString(41860))
                SetComboItem(GetOpcCodConfIdiomaComboBox(Me).Items, 1, StringResources.StringLookup.GetString(41878))
                GetOpcGenPrioridadLabel(Me).Text = StringResources.StringLookup.GetString(41896)
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 0, StringResources.StringLookup.GetString(41918))
                ' Some positions reuse the exact ids of the mode 0 block, such as 30302 at
                ' position 3. Those entries look the same in both modes, and the same holds for
                ' the email label (7900) and the third license type (7328).
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 1, StringResources.StringLookup.GetString(30214))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 2, StringResources.StringLookup.GetString(41942))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 3, StringResources.StringLookup.GetString(30302))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 4, StringResources.StringLookup.GetString(41978))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 5, StringResources.StringLookup.GetString(30408))
                SetComboItem(GetOpcGenPrioridadComboBox(Me).Items, 6, StringResources.StringLookup.GetString(30446))
                GetInfoAccionLabel(Me).Text = StringResources.StringLookup.GetString(42006)
                GetOrigenPanelLabel(Me).Text = StringResources.StringLookup.GetString(42024)
                GetOrigenAccionesPanelLabel(Me).Text = StringResources.StringLookup.GetString(42040)
                GetInfoCodLabel(Me).Text = StringResources.StringLookup.GetString(42058)
                GetInfoEncLabel(Me).Text = StringResources.StringLookup.GetString(42088)
                GetInfoComLabel(Me).Text = StringResources.StringLookup.GetString(42114)
                GetInfoOfuLabel(Me).Text = StringResources.StringLookup.GetString(42142)
                GetCodEstadoButton(Me).Text = StringResources.StringLookup.GetString(40418)
                SetComboItem(GetInfoAccionComboBox(Me).Items, 0, StringResources.StringLookup.GetString(42170))
                SetComboItem(GetInfoAccionComboBox(Me).Items, 1, StringResources.StringLookup.GetString(42186))
                SetComboItem(GetInfoCodComboBox(Me).Items, 0, StringResources.StringLookup.GetString(42202))
                SetComboItem(GetInfoEncComboBox(Me).Items, 0, StringResources.StringLookup.GetString(42202))
                SetComboItem(GetInfoComComboBox(Me).Items, 0, StringResources.StringLookup.GetString(42202))
                GetOrigenContrasenaPanelLabel(Me).Text = StringResources.StringLookup.GetString(42228)
                GetContrasenaLabel(Me).Text = StringResources.StringLookup.GetString(42270)
                GetOrigenInicialPanelLabel(Me).Text = StringResources.StringLookup.GetString(42292)
                GetOrigenArchivoInfoLabel(Me).Text = StringResources.StringLookup.GetString(42306)
                GetInfoOriLabel(Me).Text = StringResources.StringLookup.GetString(42356)
                SetComboItem(GetInfoOriComboBox(Me).Items, 0, StringResources.StringLookup.GetString(30062))
                SetComboItem(GetInfoOriComboBox(Me).Items, 1, StringResources.StringLookup.GetString(42386))
                SetComboItem(GetInfoOriComboBox(Me).Items, 2, StringResources.StringLookup.GetString(38846))
                GetInfoDesLabel(Me).Text = StringResources.StringLookup.GetString(42414)
                SetComboItem(GetInfoDesComboBox(Me).Items, 0, StringResources.StringLookup.GetString(30062))
                SetComboItem(GetInfoDesComboBox(Me).Items, 1, StringResources.StringLookup.GetString(42386))
                GetArchivoLabel(Me).Text = StringResources.StringLookup.GetString(42446)
                GetDestinoPanelLabel(Me).Text = StringResources.StringLookup.GetString(42460)
                GetDestinoProcesoPanelLabel(Me).Text = StringResources.StringLookup.GetString(42486)
                GetDestinoErrorPanelLabel(Me).Text = StringResources.StringLookup.GetString(42506)
                GetDestinoArchivoInfoLabel(Me).Text = StringResources.StringLookup.GetString(42522)
                GetDestinoGeneradoPanelLabel(Me).Text = StringResources.StringLookup.GetString(42566)
                GetDestinoArchivoLabel(Me).Text = StringResources.StringLookup.GetString(42446)
                Me.Frm_AcercaDe.Text = StringResources.StringLookup.GetString(41788)
                GetAboutProgramLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(42582)
                GetAboutVersionLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(42602)
                GetAboutCloseButton(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(41720)
                GetAboutWebLinkLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(42622)
                GetAboutPurchaseLinkLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(42660)
                LicenseModule.LicenseForm.Text = StringResources.StringLookup.GetString(41770)
                GetLicenseNameLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(42670)
                GetLicenseEmailLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(7900)
                GetLicenseTypeLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(42684)
                GetLicenseCodeLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(42698)
                GetLicenseSerialLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(42712)
                GetLicenseValidityLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(42730)
                GetLicenseSaveButton(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(41802)
                GetLicenseCloseButton(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(41720)
                ' As in mode 0, the three shared values are written first, so that the combo box
                ' copies at the end of this block pick up the mode 1 texts.
                CType(LicenseModule.LateBoundTarget, Object())(1)(0) = StringResources.StringLookup.GetString(42746)
                CType(LicenseModule.LateBoundTarget, Object())(1)(1) = StringResources.StringLookup.GetString(42758)
                CType(LicenseModule.LateBoundTarget, Object())(1)(2) = StringResources.StringLookup.GetString(7328)
                ' The visibility here is the inverse of the mode 0 block. Switching from mode 0 to
                ' mode 1 and back leaves each pair in the state that matches the current mode.
                GetLicensePurchasePictureBox(LicenseModule.LicenseForm).Visible = False
                GetLicensePurchaseEngPictureBox(LicenseModule.LicenseForm).Visible = True
                GetPurchaseLinkLabel(LicenseModule.LicenseForm).Text = StringResources.StringLookup.GetString(42660)
                GetAboutPurchasePictureBox(Me.Frm_AcercaDe).Visible = False
                GetAboutPurchaseEngPictureBox(Me.Frm_AcercaDe).Visible = True
                GetAboutPurchaseLinkLabel(Me.Frm_AcercaDe).Text = StringResources.StringLookup.GetString(42660)
                SetComboItem(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm).Items, 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm).Items, 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetLicenseTypeVersionComboBox(LicenseModule.LicenseForm).Items, 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
                SetComboItem(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm).Items, 0, CType(LicenseModule.LateBoundTarget, Object())(1)(0))
                SetComboItem(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm).Items, 1, CType(LicenseModule.LateBoundTarget, Object())(1)(1))
                SetComboItem(GetLicenseAdminTypeVersionCodeComboBox(LicenseModule.LicenseForm).Items, 2, CType(LicenseModule.LateBoundTarget, Object())(1)(2))
            End If

            ' ApplyCommonLayout runs after the mode texts, so anything it sets for both modes
            ' overrides values written above.
            ApplyCommonLayout()

        Catch ex As System.Threading.ThreadAbortException
        Catch ex_ As ObjectDisposedException
        Catch ex_argu As NullReferenceException
        Catch ex__arg As Exception
            ' The error state is left in _formOptions for other code to inspect. ErrorCod 1 is the
            ' code this method assigns, and ErrorExcp keeps the full exception object.
            _formOptions.ErrorFcn = True
            _formOptions.ErrorExcp = ex__arg
            _formOptions.ErrorCod = 1
            ' The base text is 42786 for every mode except 1, which uses 42858. So a Modo value of
            ' 2 still produces the mode 0 base text here.
            Dim mensaje As String = StringResources.StringLookup.GetString(42786)
            If AppContext.AppConfig.ModeHolder.Modo = 1 Then
                mensaje = StringResources.StringLookup.GetString(42858)
            End If
            ' Built as base text, then a separator string, then the exception's HResult, then
            ' string 308, then the exception text.
            mensaje = mensaje & StringResources.StringLookup.GetString(42922) & CStr(ex__arg.HResult) & StringResources.StringLookup.GetString(308) & ex__arg.ToString()
            ' The complete message is stored before any attempt to display it, so it is kept even
            ' if the display call below fails or no display target exists. For example, an HResult
            ' of -2146233088 is placed in the message as the text -2146233088.
            _formOptions.ErrorMensaje = mensaje
            ' Without a display object the failure is only kept in _formOptions and nothing is
            ' shown.
            If _formOptions.ErrorMensajesObj IsNot Nothing Then
                ' The message is passed with a Nothing argument and four fixed Boolean flags.
                ' Because this call is inside the Catch block, an exception thrown by it is not
                ' caught by this method.
                WriteEncodedText(_formOptions.ErrorMensajesObj, mensaje, Nothing, True, True, False, False)
            End If
        End Try
    End Sub

#End Region
End Class
End Namespace
