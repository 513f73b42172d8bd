Namespace Crypto
Partial Public Class Cls_Remotes
    Partial Public Class Rfl_Remote
        ' Los valores del registro de prueba quedan puestos antes de la primera lectura.
        Shared Sub New()
            Licensing.LicenseRegistry.SaveRegistryValues()
        End Sub
    End Class
End Class
End Namespace
