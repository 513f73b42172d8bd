Namespace Crypto
Public Class Cls_General
    ' Separadores de Fcn_Mensajes: entre hora y texto, y al final de la línea
    Public Const sSeparador As String = " "
    Public Const sSeparador2 As String = vbCrLf
    ' Patrón de correo de Fcn_EmailValidar
    Public Const sFcn_MailPatron As String = "[-0-9a-z.+_]+@[-0-9a-z.+_]+.[a-z]{2,4}"
End Class

' Modos de Fcn_Mensajes
Public Enum TipoMsg
    Err = 6
End Enum
End Namespace
