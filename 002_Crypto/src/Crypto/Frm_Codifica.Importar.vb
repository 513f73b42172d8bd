' Imports a user-chosen file into either the origin or the destination rich text box of the
' encoding form, then inspects the loaded content to preset the form's combo boxes for the next
' step. Fcn_ImportadeFile runs the flow in order: file dialog, extension check, load through
' DocumentFileHelper, a Base64 decode attempt, and a header read through Cls_Codificar_General
' that decides whether decoding is preselected. Both error returns after the dialog write a
' report, call ResetSession and restore the cursor before returning False. The event handlers keep
' _encode and AppConfig in step with combo box changes and pass admin-box input to Mdl_General.
Imports System.Text
Imports System.IO
Imports Cls_Codificacion
Imports System.Drawing.Text
Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

#Region "Importar Fich Codificacion"

    ''' <summary>
    ''' OrigenDestino picks the side: 1 is origin and 2 is destination. Any other value loads into
    ''' the destination box but sets none of the side-specific combos or buttons. Returns False on
    ''' cancel, a load error or a header read error; otherwise it returns Not OpcFcn.ErrorFcn.
    ''' </summary>
    Public Function Fcn_ImportadeFile(ByVal OrigenDestino As Integer) As Boolean
        Dim Pasar As Boolean = False
        Dim rtpTexto As System.Windows.Forms.RichTextBox = Nothing
        Dim OpcFcn As Mdl_General.Opc_Funciones
        ' Both result structures are initialised before use, because their ErrorFcn flags are read
        ' later to decide the early returns.
        Mdl_General.Fcn_OpcFcnInit(OpcFcn)

        Dim EncodeStringByteObj As Cls_Codificacion.Cls_Codificar_General.EncodeStringByte
        Cls_Codificacion.Cls_Codificar_General.Fcn_EncodeStringByteIni(EncodeStringByteObj)

        Dim StrFiltro As String = StringResources.StringLookup.GetString(41666)
        ' The dialog is reconfigured on every call, so the filter and start folder from a previous
        ' use do not carry over.
        GetFileSelector(Me).DefaultExt = ""
        GetFileSelector(Me).Filter = StrFiltro
        GetFileSelector(Me).InitialDirectory = AppContext.AppConfig.PathSettings.InitialFolder

        ' IIf evaluates both arguments, so both Invoke calls run and only the chosen result is
        ' kept.
        rtpTexto = IIf(OrigenDestino = 1, ControlHost.Invoke(GetOrigenRichTextBox(Me), Nothing), ControlHost.Invoke(GetDestinoRichTextBox(Me), Nothing))
        ' A cancelled dialog returns before any combo, cursor or session state is touched.
        If GetFileSelector(Me).ShowDialog() <> DialogResult.OK Then
            Fcn_ImportadeFile = False
            Exit Function
        End If

        Dim SreFich As StreamReader = New StreamReader(CStr(GetFileSelector(Me).FileName))
        SreFich.Close()
        Dim FicheroNoDest As String = GetFileSelector(Me).FileName
        ' NumExt holds the file's extension segment and is reused later in the success message.
        Dim NumExt As String = Document.Io.DocumentFileHelper.GetPathSegment(GetFileSelector(Me).FileName, 2, 0)

        ' InStr returns a 1-based position, or 0 when the resource substring is absent. NumPosA
        ' and NumPosB are therefore only tested for being greater than 0.
        Dim NumPosA As Integer = InStr(LCase(NumExt), StringResources.StringLookup.GetString(30778))
        Dim NumPosB As Integer = InStr(LCase(NumExt), StringResources.StringLookup.GetString(16484))

        If OrigenDestino = 1 Then
            ' If both substrings match, the Binario assignment that follows overwrites Texto, so
            ' binary wins.
            If NumPosA > 0 Then
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoOri.Texto}, Nothing, Nothing, False, True)
            End If
            If NumPosB > 0 Then
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoOri.Binario}, Nothing, Nothing, False, True)
            End If
            ' The opposite side's combo is always reset to Texto, whatever the extension.
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoOri.Texto}, Nothing, Nothing, False, True)
        End If
        If OrigenDestino = 2 Then
            If NumPosA > 0 Then
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoOri.Texto}, Nothing, Nothing, False, True)
            End If
            If NumPosB > 0 Then
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoOri.Binario}, Nothing, Nothing, False, True)
            End If
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoOri.Texto}, Nothing, Nothing, False, True)
        End If

        ' The busy cursor plus DoEvents lets the cursor repaint before the possibly slow load.
        ' Every exit below restores Cursors.Default.
        Me.Cursor = Cursors.AppStarting
        Application.DoEvents()
        LoadImageList()

        ' The loader chooses how to read the file from its extension and fills rtpTexto. Its
        ' OpcFcn result is the one checked for errors from here on.
        OpcFcn = Document.Io.DocumentFileHelper.LoadDocumentByExtension(AppContext.AppConfig.ModeHolder.Idioma, ControlHost.Invoke(rtpTexto, Nothing), FicheroNoDest)
        If (OpcFcn.ErrorFcn = True) Then
            FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, Me._encode.ErrorMensajesObj, OpcFcn.ErrorMensaje, Nothing, True, True, False, False, OpcFcn)
            ResetSession()
            Me.Cursor = Cursors.Default
            Application.DoEvents()
            Fcn_ImportadeFile = False
            Exit Function
        End If

        Try
            ' This tests whether the loaded text is Base64. Non-Base64 text makes FromBase64String
            ' throw, which leaves Pasar False and skips the header check.
            EncodeStringByteObj.Bytes = Convert.FromBase64String(CStr(NewLateBinding.LateGet(ControlHost.Invoke(rtpTexto, Nothing), Nothing, StringResources.StringLookup.GetString(30062), New Object() {}, Nothing, Nothing, Nothing)))
            Pasar = True
        Catch ex As Exception
            ' When the text is not Base64, it is treated as plain content. An origin import
            ' preselects Codificar and a destination import preselects Decodificar.
            If OrigenDestino = 1 Then
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoAcc.Codificar}, Nothing, Nothing, False, True)
            End If
            If OrigenDestino = 2 Then
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoAcc.Decodificar}, Nothing, Nothing, False, True)
            End If
        End Try

        Dim txtEncodeObj As Cls_Codificacion.Cls_Codificar_General.EncodeCab
        If Pasar = True Then
            ' The header markers must be set before Fcn_CodificaCabLee runs, because it looks for
            ' them in the decoded bytes. It reports back through EncodeStringByteObj.ErrorFcn and
            ' through txtEncodeObj's CabeceraValida and InfoOrigen.
            txtEncodeObj.CabeceraPrevio = Cls_Codificacion.Cls_Codificar_General.PRG_COD_CABECERAPREVIO
            txtEncodeObj.CabeceraPosterior = Cls_Codificacion.Cls_Codificar_General.PRG_COD_CABECERAPOSTERIOR
            Cls_Codificacion.Cls_Codificar_General.Fcn_CodificaCabLee(AppContext.AppConfig.ModeHolder.Idioma, EncodeStringByteObj, EncodeStringByteObj.Bytes, txtEncodeObj)
            ' A header read failure aborts the import with the same cleanup as a load failure.
            If (EncodeStringByteObj.ErrorFcn = True) Then
                FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(Me._encode.Idioma, Me._encode.ErrorMensajesObj, EncodeStringByteObj.ErrorMensaje, Nothing, True, True, False, False, OpcFcn)
                ResetSession()
                Me.Cursor = Cursors.Default
                Application.DoEvents()
                Fcn_ImportadeFile = False
                Exit Function
            End If
            ' A recognised header means the content was produced by this program's encoder. The
            ' action is forced to Decodificar, the password box property is set True, and the
            ' other side's info combo takes the InfoOrigen stored in the header.
            If txtEncodeObj.CabeceraValida = True Then
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {Cls_Codificacion.Cls_Codificar_General.InfoAcc.Decodificar}, Nothing, Nothing, False, True)
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetContrasenaTextBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
                If OrigenDestino = 1 Then
                    NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {txtEncodeObj.InfoOrigen}, Nothing, Nothing, False, True)
                End If
                If OrigenDestino = 2 Then
                    NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {txtEncodeObj.InfoOrigen}, Nothing, Nothing, False, True)
                End If
            End If
        End If

        Dim DiagError As String
        If (OpcFcn.ErrorFcn = True) Then
            DiagError = OpcFcn.ErrorMensaje
        Else
            ' The success message is a resource prefix followed by the extension. When Idioma is
            ' 1, a different resource string replaces it; for example, an extension "txt" yields
            ' that prefix followed by "txt".
            DiagError = StringResources.StringLookup.GetString(16508) & NumExt
            If AppContext.AppConfig.ModeHolder.Idioma = 1 Then
                DiagError = StringResources.StringLookup.GetString(16550) & NumExt
            End If
            If OrigenDestino = 1 Then
                ' After an origin import the form switches to tab 2 and sets the destination copy
                ' and save-to-file button properties to True. A destination import switches to tab
                ' 1 and also sets the decode button.
                SelectTab(2)
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetDestinoCopyButton(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetDestinoToFileButton(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
            End If
            If OrigenDestino = 2 Then
                SelectTab(1)
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetDestinoDecodeButton(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetDestinoCopyButton(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
                NewLateBinding.LateSetComplex(ControlHost.Invoke(GetDestinoToFileButton(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
            End If
        End If

        ' ErrorFcn selects which message collection receives the report.
        FormHelpers.WinFormsHelpers.WriteReportToRichTextBox(AppContext.AppConfig.ModeHolder.Idioma, IIf(OpcFcn.ErrorFcn, Me._encode.ErrorMensajesObj, Me._encode.MensajesObj), DiagError, Nothing, True, True, False, False, OpcFcn)
        ResetSession()
        Me.Cursor = Cursors.Default
        Application.DoEvents()
        ' ResetSession and the cursor restore run before the result is returned, the same as on
        ' the early error paths.
        Fcn_ImportadeFile = Not OpcFcn.ErrorFcn
    End Function

#End Region

    Private Sub OpcGenPrioridad_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The priority change is only applied while LockMode is 0; otherwise the combo change is
        ' ignored. The value read is stored in ModeHolder.Prioridad before ApplyPriority uses it.
        If AppContext.AppConfig.PathSettings.LockMode = 0 Then
            AppContext.AppConfig.ModeHolder.Prioridad = CInt(NewLateBinding.LateGet(ControlHost.Invoke(GetOpcGenPrioridadComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing))
            ApplyPriority(AppContext.AppConfig.ModeHolder.Idioma, 0, AppContext.AppConfig.ModeHolder.Prioridad)
        End If
    End Sub

    Private Sub InfoAccion_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The combo's value is copied into the shared _encode.InfoAccion, which other code reads.
        ' Only 0 and 1 change the four option combos: 0 sets their property to True and 1 sets it
        ' to False. Any other value leaves them as they were.
        Me._encode.InfoAccion = CInt(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing))
        If Me._encode.InfoAccion = 0 Then
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoCodComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoEncComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoComComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOfuComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {True}, Nothing, Nothing, False, True)
        End If
        If Me._encode.InfoAccion = 1 Then
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoCodComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {False}, Nothing, Nothing, False, True)
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoEncComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {False}, Nothing, Nothing, False, True)
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoComComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {False}, Nothing, Nothing, False, True)
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOfuComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {False}, Nothing, Nothing, False, True)
        End If
    End Sub

    Private Sub OpcDetAdmin_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Forwards the key event to Mdl_General together with the four admin controls, which
        ' Fcn_AdminTecla works on as a group.
        Mdl_General.Fcn_AdminTecla(ControlHost.Invoke(GetOpcDetAdminLabel(Me), Nothing), ControlHost.Invoke(GetOpcDetAdminTextBox(Me), Nothing), ControlHost.Invoke(GetOpcDetAdminButton(Me), Nothing), ControlHost.Invoke(GetOpcOpcDetAdminPictureBox(Me), Nothing), e)
    End Sub

    Private Sub OpcDetAdmin_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The click path calls Fcn_Admin with the same four controls but without event args.
        Mdl_General.Fcn_Admin(ControlHost.Invoke(GetOpcDetAdminLabel(Me), Nothing), ControlHost.Invoke(GetOpcDetAdminTextBox(Me), Nothing), ControlHost.Invoke(GetOpcDetAdminButton(Me), Nothing), ControlHost.Invoke(GetOpcOpcDetAdminPictureBox(Me), Nothing))
    End Sub

    Private Sub InfoEnc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The password box property is False when the InfoEnc combo's value is 0 and True for any
        ' other value. The comparison is made late-bound on the returned Object.
        NewLateBinding.LateSetComplex(ControlHost.Invoke(GetContrasenaTextBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {IIf(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoEncComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing) = 0, False, True)}, Nothing, Nothing, False, True)
    End Sub

End Class
End Namespace
