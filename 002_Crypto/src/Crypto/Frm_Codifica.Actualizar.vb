Namespace Crypto
Partial Public Class Frm_Codifica

    '=== Actualizaciones: no hay servidor de actualizaciones; se abre la dirección web del programa,
    '=== donde se publican, y la comprobación queda hecha para esta sesión. Si no se puede abrir
    '=== (sin navegador), el motivo va a la caja de errores y el programa sigue.
    Public Sub Fcn_Actualizar()
        Cls_Remotes.Rfl_Remote.Rfl_IsUpdate = True
        Try
            Process.Start(AppContext.AppConfig.Opc_Programa_WebDir)
        Catch ex As Exception
            Mdl_General.Fcn_Mensajes(AppContext.AppConfig.Opc_Programa_WebDir & ": " & ex.Message, "", 4, Nothing, _encode.ErrorMensajesObj, Nothing)
        End Try
    End Sub

End Class
End Namespace
