Namespace Crypto
Public Class Cls_Remotes

    ''' <summary>
    ''' Dónde se guarda el registro de prueba y cuántos días dura; no hay servidor.
    ''' </summary>
    Public Class Rfl_Remote
        Public Shared Reg_Formato As Integer
        Public Shared Reg_Rama As Integer
        Public Shared Reg_SubRama As String
        Public Shared Reg_Empresa As String
        Public Shared Reg_Programa As String
        Public Shared Reg_ClaveLic As String
        Public Shared Reg_DiasLic As Integer
        ' Sin actualización remota
        Public Shared Rfl_IsUpdate As Boolean = False
    End Class

End Class
End Namespace
