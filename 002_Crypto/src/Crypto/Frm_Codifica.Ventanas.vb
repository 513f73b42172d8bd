Option Strict Off

Imports System.Security
Imports System.Security.Cryptography

Imports Microsoft.Win32
Imports System.Windows
Imports System.Management

Imports System.Runtime.CompilerServices

Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits Form

#Region "Ventanas"

#End Region

End Class
End Namespace
