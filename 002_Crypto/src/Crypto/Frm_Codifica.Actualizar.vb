Namespace Crypto
Partial Public Class Frm_Codifica

    '=== Actualizaciones: no hay servidor de actualizaciones; se abre la dirección web del programa,
    '=== donde se publican, y la comprobación queda hecha para esta sesión.
    Public Sub Fcn_Actualizar()
        Cls_Remotes.Rfl_Remote.Rfl_IsUpdate = True
        Process.Start(AppContext.AppConfig.Opc_Programa_WebDir)
    End Sub

End Class
End Namespace
