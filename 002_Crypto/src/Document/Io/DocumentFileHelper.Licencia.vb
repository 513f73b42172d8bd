Imports Microsoft.Win32

Namespace Document.Io
Partial Module DocumentFileHelper

    '================================================================================================
    'REGISTRO DE LA LICENCIA
    ''' <summary>
    ''' Writes (op 1), reads (op 2) or deletes (op 5) the value clave under rama\subRama\empresa\programa
    ''' (rama 1 ClassesRoot, 2 LocalMachine, 3 Users, 4 CurrentUser, 5 CurrentConfig; formato is the
    ''' RegistryValueKind). True when the value was written, found or deleted.
    ''' </summary>
    Public Function AccessLicenseRecord(Idioma As Integer, op As Integer, formato As Integer, rama As Integer, subRama As String, empresa As String, programa As String, clave As String, ByRef value As String) As Boolean

        ' Every exit returns resultado, which starts False, so an unknown op (anything but 1, 2 or
        ' 5) returns False without error.
        Dim raiz As RegistryKey
        Dim llave As RegistryKey
        Dim ruta As String
        Dim mensaje As String
        Dim resultado As Boolean

        resultado = False
        ' HasError is reset on each call, so after the call it reports only this call's failure.
        HasError = False
        ruta = subRama & "\" & empresa & "\" & programa

        Select Case rama
            Case 1 : raiz = Registry.ClassesRoot
            Case 2 : raiz = Registry.LocalMachine
            Case 3 : raiz = Registry.Users
            Case 4 : raiz = Registry.CurrentUser
            Case 5 : raiz = Registry.CurrentConfig
            ' A rama outside 1-5 returns False before the Try: no message is shown and HasError
            ' stays False.
            Case Else : Return resultado
        End Select

        Try
            If op = 1 Then
                ' CreateSubKey opens the key or creates the whole path, writable, so writing also
                ' works the first time.
                llave = raiz.CreateSubKey(ruta)
                ' If the text can't be stored as the given RegistryValueKind, SetValue throws and
                ' the Catch reports it.
                llave.SetValue(clave, value, CType(formato, RegistryValueKind))
                llave.Close()
                resultado = True
            ElseIf op = 2 Then
                ' The key is opened read-only. A missing key gives Nothing, so resultado stays
                ' False and value is left unchanged.
                llave = raiz.OpenSubKey(ruta)
                If llave IsNot Nothing Then
                    ' Because the default is "", a missing value and an empty value both count as
                    ' not found.
                    value = CStr(llave.GetValue(clave, ""))
                    llave.Close()
                    resultado = (value <> "")
                End If
            ElseIf op = 5 Then
                ' DeleteValue needs the key opened writable. Checking GetValue first makes a
                ' missing value return False instead of throwing.
                llave = raiz.OpenSubKey(ruta, True)
                If llave IsNot Nothing Then
                    If llave.GetValue(clave) IsNot Nothing Then
                        llave.DeleteValue(clave)
                        resultado = True
                    End If
                    llave.Close()
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as denied access to LocalMachine, ends here. The message is in
            ' English when Idioma is 1 and in Spanish otherwise, and its detail adds the HResult
            ' and the exception text.
            HasError = True
            resultado = False
            mensaje = "Error al acceder al registro: " & ruta
            If Idioma = 1 Then mensaje = "Registry access error: " & ruta
            Crypto.Mdl_General.Fcn_Mensajes(mensaje, mensaje & vbNewLine & vbNewLine & "ERR" & CStr(ex.HResult) & ": " & ex.Message, 6, Nothing, Nothing, Nothing)
        End Try

        Return resultado

    End Function

End Module
End Namespace
