Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the same shape as Fcn_ThRControl: two Object arguments in and one Object out.
    ''' </summary>
    Public Delegate Function ControlFinder(ByVal ThRControl As Object, ByVal ThRControlValor As Object) As Object

    ''' <summary>
    ''' Devuelve el control; desde otro hilo pasa antes por el hilo de la ventana.
    ''' </summary>
    Public Function Fcn_ThRControl(ByVal ThRControl As Object, ByVal ThRControlValor As Object) As Object
        ' The TypeOf test comes first, and AndAlso keeps the cast from running when the argument
        ' is not a Control, so such values are returned untouched.
        If TypeOf ThRControl Is Control AndAlso CType(ThRControl, Control).InvokeRequired Then
            ' Invoke runs this same function on the control's own thread, where InvokeRequired is
            ' False, so the call goes only one level deep; the value Invoke returns is dropped.
            CType(ThRControl, Control).Invoke(New Fcn_ThRControlCallBack(AddressOf Fcn_ThRControl), ThRControl, ThRControlValor)
        End If
        ' The reference passed in is returned on both paths, from any thread.
        Return ThRControl
    End Function

#Region "Menu Ayuda"

    Private Sub MenuAyudaActualizaciones_Click(sender As Object, e As EventArgs)
        Fcn_Actualizar()
    End Sub

    Private Sub MenuAyudaLicencia_Click(sender As Object, e As EventArgs)
        AppState.LicenseModule.ConfigureLicenseForm()
    End Sub

    Private Sub MenuAyudaAcercaDe_Click(sender As Object, e As EventArgs)
        Me.Frm_AcercaDe.Show()
    End Sub

#End Region

#Region "Copiar y Limpiar"

    Private Sub OrigenCopy_Click(sender As Object, e As EventArgs)
        ' The length check keeps an empty string away from Clipboard.SetText, which throws on
        ' empty or Nothing text. Only plain text is copied, not the RTF formatting.
        If Opc_CodOrigenRichTextBox.TextLength > 0 Then Clipboard.SetText(Opc_CodOrigenRichTextBox.Text)
    End Sub

    Private Sub DestinoCopy_Click(sender As Object, e As EventArgs)
        If Opc_CodDestinoRichTextBox.TextLength > 0 Then Clipboard.SetText(Opc_CodDestinoRichTextBox.Text)
    End Sub

    Private Sub DestinoErrorCopy_Click(sender As Object, e As EventArgs)
        ' Copies the error box, the same box whose length UpdateButtonState uses to enable the
        ' copy button.
        If Opc_CodDestinoErrorMsgRichTextBox.TextLength > 0 Then Clipboard.SetText(Opc_CodDestinoErrorMsgRichTextBox.Text)
    End Sub

    Private Sub OrigenLimpiar_Click(sender As Object, e As EventArgs)
        ' Clear empties only the source box; the result box keeps its text.
        Opc_CodOrigenRichTextBox.Clear()
    End Sub

    Private Sub DestinoLimpiar_Click(sender As Object, e As EventArgs)
        Opc_CodDestinoRichTextBox.Clear()
    End Sub

#End Region

End Class
End Namespace
