Namespace Crypto
Public Class Frm_Mens

    '//////////////////////////////////////////////////////////////////
    '// Formulario diseñado para mostrar los detalles de la excepción
    '// generada.
    '//////////////////////////////////////////////////////////////////

    Private Sub cerrar_click(e As Object, o As EventArgs) Handles Frm_MensajesCerrarButton.Click

        ' Hiding keeps the same instance and its details text for the next Show.
        Me.Hide()

    End Sub

    Private Sub limpiar_click(e As Object, o As EventArgs) Handles Frm_MensajesLimpiarButton.Click

        Me.Opc_DetExRichTextBox.Text = ""

    End Sub

    ''' <summary>
    ''' Every close request is cancelled without checking the reason, so the instance is never
    ''' disposed by closing and can be shown again.
    ''' </summary>
    Private Sub Frm_Detallesexcepción_FormClosing(e As Object, o As FormClosingEventArgs) Handles Me.FormClosing

        '''''' Cancelamos el cierre del formulario, esto para reutilizar el mismo objeto y no
        '''''' dar tanto trabajo al recolector de basura

        o.Cancel = True

    End Sub

End Class
End Namespace
