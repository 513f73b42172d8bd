Namespace Crypto
Public Class Frm_Mens

    '//////////////////////////////////////////////////////////////////
    '// Formulario diseñado para mostrar los detalles de la excepción
    '// generada.
    '//////////////////////////////////////////////////////////////////

    Private Sub cerrar_click(sender As Object, e As EventArgs) Handles Frm_MensajesCerrarButton.Click

        ' Hiding keeps the same instance and its details text for the next Show.
        Me.Hide()

    End Sub

    Private Sub limpiar_click(sender As Object, e As EventArgs) Handles Frm_MensajesLimpiarButton.Click

        Me.Opc_DetExRichTextBox.Text = ""

    End Sub

    ''' <summary>
    ''' The user's close request is cancelled, so the instance is not disposed by closing and can
    ''' be shown again. Closing for application exit or shutdown goes ahead.
    ''' </summary>
    Private Sub Frm_Detallesexcepción_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '''''' Cancelamos el cierre del formulario, esto para reutilizar el mismo objeto y no
        '''''' dar tanto trabajo al recolector de basura

        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True

    End Sub

End Class
End Namespace
