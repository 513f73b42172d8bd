Option Strict On
Option Explicit On


Namespace ApplicationHost
    
    Partial Friend Class MyApplication
        Inherits Global.Microsoft.VisualBasic.ApplicationServices.ApplicationBase
    End Class
End Namespace
