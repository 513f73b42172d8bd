Namespace Crypto
Partial Class Frm_Codifica
    Inherits System.Windows.Forms.Form

End Class
End Namespace
