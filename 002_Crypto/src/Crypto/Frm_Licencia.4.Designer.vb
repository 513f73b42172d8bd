Namespace Crypto
Partial Class Frm_Licencia
    Inherits System.Windows.Forms.Form

End Class
End Namespace
