Namespace WinFormsHelpers
Partial Public Class Frm_Mensajes

End Class
End Namespace
