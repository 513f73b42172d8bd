Imports System.IO
Imports System.Security.Cryptography

Namespace Cls_Codificacion
    Public Class Cls_Encriptar

        ''' <summary>
        ''' This is a value type, so methods copy it to a local, change the copy and assign it back
        ''' through EncTDes_Struct. Changes made only to a copy are lost. Its error fields are
        ''' separate from the errors reported through EncodeStringByte.
        ''' </summary>
        Public Structure CryptoState
            Public PassWord As String
            Public key() As Byte
            Public Iv() As Byte
            Public Fcn_Error As Boolean
            Public ErrorCod As Integer
            Public ErrorMensaje As String
        End Structure

        ''' <summary>
        ''' Used for its KeySize and BlockSize and to create encryptors and decryptors. The key and
        ''' IV handed to those calls come from xEncTDes, not from this provider's own Key and IV.
        ''' </summary>
        Private TripleDes As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        Private UTF8 As New System.Text.UTF8Encoding
        Private xEncTDes As CryptoState
        ''' <summary>
        ''' Reading the property returns a copy of the whole structure, which is why callers change
        ''' a local and then assign it back.
        ''' </summary>
        Public Property EncTDes_Struct() As CryptoState
            Get
                Return xEncTDes
            End Get
            Set(ByVal value As CryptoState)
                xEncTDes = value
            End Set
        End Property

        ' Sin clave ni vector: lo que se cifre o descifre con esta instancia no sirve como licencia.
        Public Sub New()
            Fcn_EncTDes_Ini()
        End Sub

        ''' <summary>
        ''' Derives the key and IV from Password. A failure is recorded in EncodeStringByte instead
        ''' of being thrown, so the caller must check its ErrorFcn after construction.
        ''' </summary>
        Public Sub New(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal Password As String)
            Fcn_EncTDes_Ini()
            Fcn_EncTDes_Passwortokeyiv(Idioma, EncodeStringByte, Password)
        End Sub

        ''' <summary>
        ''' Stores the given arrays as key and IV without checking their lengths. A wrong length
        ''' only shows up later, when an encryptor or decryptor is created.
        ''' </summary>
        Public Sub New(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal Mykey() As Byte, ByVal Myiv() As Byte)
            Fcn_EncTDes_Ini()
            SetKeyAndIv(Idioma, EncodeStringByte, Mykey, Myiv)
        End Sub

        ''' <summary>
        ''' Clears only the three error fields. PassWord, key and Iv keep their values.
        ''' </summary>
        Private Sub Fcn_EncTDes_Ini()
            Dim Estado As CryptoState = EncTDes_Struct
            Estado.Fcn_Error = False
            Estado.ErrorCod = 0
            Estado.ErrorMensaje = ""
            EncTDes_Struct = Estado
        End Sub

        Public Sub Fcn_EncTDes_Passwortokeyiv(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, _
                                              ByVal Password As String)
            ' The state is copied before the error reset, and this copy is what gets written back
            ' at the end.
            Dim Estado As CryptoState = EncTDes_Struct
            Cls_Codificar_General.Fcn_EncodeStringByteIni(EncodeStringByte)
            Fcn_EncTDes_Ini()
            Try
                Estado.PassWord = Password
                'Crea la key
                Dim_EncProtHash160(Idioma, EncodeStringByte, Password, TripleDes.KeySize \ 8)
                ' On a hashing error the method returns before assigning the state, so the
                ' previous key and IV stay in effect.
                If EncodeStringByte.ErrorFcn = True Then Exit Sub
                ' The key is the SHA-1 of the password's UTF-16 bytes, sized to KeySize\8. With a
                ' 192-bit key size that is 24 bytes: the 20 hash bytes followed by 4 zero bytes.
                Estado.key = EncodeStringByte.Bytes
                'Crea el iv
                Dim_EncProtHash160(Idioma, EncodeStringByte, "", TripleDes.BlockSize \ 8)
                If EncodeStringByte.ErrorFcn = True Then Exit Sub
                ' The IV is hashed from a fixed empty input rather than from the password, then
                ' cut to BlockSize\8 (8 bytes for a 64-bit block). So every instance built from a
                ' password shares the same IV.
                Estado.Iv = EncodeStringByte.Bytes
                ' Reached only when both hashes succeeded, so the key, IV and password are stored
                ' together.
                EncTDes_Struct = Estado
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "Error al generar el vector ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "Error generating vector( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        Public Sub SetKeyAndIv(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal Mykey() As Byte, ByVal Myiv() As Byte)
            Dim Estado As CryptoState = EncTDes_Struct
            Fcn_EncTDes_Ini()
            Try
                ' The arrays are stored by reference, so later changes the caller makes to Mykey
                ' or Myiv also change this instance's key and IV.
                Estado.key = Mykey
                Estado.Iv = Myiv
                EncTDes_Struct = Estado
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "SetKey/InitializationVector ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "SetKey/InitializationVector ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        Public Sub Fcn_EncTDes_Encrypt(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal input() As Byte)
            Fcn_EncTDes_Ini()
            ' CreateEncryptor is called outside any Try, so an invalid key or IV throws to the
            ' caller instead of being recorded. The ciphertext is left only in
            ' EncodeStringByte.Bytes.
            Fcn_EncTDes_Crypt(Idioma, EncodeStringByte, 1, input, TripleDes.CreateEncryptor(xEncTDes.key, xEncTDes.Iv))
        End Sub

        Public Sub Fcn_EncTDes_Encrypt(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal Texto As String)
            Fcn_EncTDes_Ini()
            Try
                Dim input() As Byte
                ' The text is encoded as UTF-8. For example, "abc" gives 3 bytes, padded to one
                ' 8-byte block, so Bytes holds 8 bytes and Texto holds a 12-character Base64
                ' string.
                input = UTF8.GetBytes(Texto)
                Fcn_EncTDes_Crypt(Idioma, EncodeStringByte, 1, input, TripleDes.CreateEncryptor(xEncTDes.key, xEncTDes.Iv))
                If EncodeStringByte.ErrorFcn = True Then Exit Sub
                ' Texto gets the Base64 form of the ciphertext, and Bytes keeps the raw
                ' ciphertext.
                EncodeStringByte.Texto = Convert.ToBase64String(EncodeStringByte.Bytes)
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "Encrypt Error ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "Encrypt ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        Public Sub Fcn_EncTDes_Encrypt(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal Texto As String, ByVal input() As Byte)
            Dim UsarInput As Boolean = True
            Fcn_EncTDes_Ini()
            ' The bytes take priority whenever input is not Nothing, even if the array is empty.
            ' Texto is read only when input is Nothing.
            If input Is Nothing Then UsarInput = False
            Try
                Dim mput() As Byte
                If UsarInput = True Then
                    mput = input
                Else : mput = UTF8.GetBytes(Texto)
                End If
                Fcn_EncTDes_Crypt(Idioma, EncodeStringByte, 1, mput, TripleDes.CreateEncryptor(xEncTDes.key, xEncTDes.Iv))
                If EncodeStringByte.ErrorFcn = True Then Exit Sub
                EncodeStringByte.Texto = Convert.ToBase64String(EncodeStringByte.Bytes)
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "Encrypt Error ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "Encrypt ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        Public Sub Fcn_EncTDes_Decrypt(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal input() As Byte)
            Fcn_EncTDes_Ini()
            ' Bytes receives the plaintext. This overload does not set Texto, and a decryptor that
            ' cannot be created throws to the caller.
            Fcn_EncTDes_Crypt(Idioma, EncodeStringByte, 2, input, TripleDes.CreateDecryptor(xEncTDes.key, xEncTDes.Iv))
        End Sub

        Public Sub Fcn_EncTDes_Decrypt(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal text As String)
            Fcn_EncTDes_Ini()
            Try
                Dim input() As Byte
                ' The text must be Base64, as produced by the string Encrypt overloads. Invalid
                ' Base64 raises a FormatException that the Catch below records.
                input = Convert.FromBase64String(text)
                Fcn_EncTDes_Crypt(Idioma, EncodeStringByte, 2, input, TripleDes.CreateDecryptor(xEncTDes.key, xEncTDes.Iv))
                If EncodeStringByte.ErrorFcn = True Then Exit Sub
                ' The plaintext bytes are read back as UTF-8, matching the encoding used when text
                ' is encrypted.
                EncodeStringByte.Texto = UTF8.GetString(EncodeStringByte.Bytes)
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "Decrypt ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "Decrypt ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        Public Sub Fcn_EncTDes_Decrypt(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal text As String, ByVal input() As Byte)
            Dim UsarInput As Boolean = True
            Cls_Codificar_General.Fcn_EncodeStringByteIni(EncodeStringByte)
            Fcn_EncTDes_Ini()
            ' As in the combined Encrypt overload, a non-Nothing input is decrypted directly. The
            ' text is decoded from Base64 only when input is Nothing.
            If input Is Nothing Then UsarInput = False
            Try
                Dim mput() As Byte
                If UsarInput = True Then
                    mput = input
                Else : mput = Convert.FromBase64String(text)
                End If
                Fcn_EncTDes_Crypt(Idioma, EncodeStringByte, 2, mput, TripleDes.CreateDecryptor(xEncTDes.key, xEncTDes.Iv))
                If EncodeStringByte.ErrorFcn = True Then Exit Sub
                EncodeStringByte.Texto = UTF8.GetString(EncodeStringByte.Bytes)
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "Decrypt ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        ''' <summary>
        ''' Runs input through Transform by writing it into a CryptoStream over a MemoryStream, then
        ''' copies the whole MemoryStream into EncodeStringByte.Bytes. Encryption and decryption
        ''' differ only in the transform passed in.
        ''' </summary>
        Private Sub Fcn_EncTDes_Crypt(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal Crypter As Integer, _
                                      ByVal input() As Byte, ByVal Transform As ICryptoTransform)
            Cls_Codificar_General.Fcn_EncodeStringByteIni(EncodeStringByte)
            Try
                Dim msEncDes As New MemoryStream
                Dim csEncDes As New CryptoStream(msEncDes, Transform, CryptoStreamMode.Write)
                ' A Nothing input fails here with an exception that the Catch records.
                csEncDes.Write(input, 0, input.Length)
                ' Must come before reading. When encrypting it writes the final padded block; when
                ' decrypting it checks and strips the padding, which is where a wrong key or IV
                ' usually raises a CryptographicException.
                csEncDes.FlushFinalBlock()
                ' Rewinds the stream so Read starts at the first output byte.
                msEncDes.Position = 0
                ' The upper bound is Length - 1, so a zero-length output gives an empty array. For
                ' example, decrypting one block that held only padding produces no bytes.
                Dim result(CInt(msEncDes.Length - 1)) As Byte
                msEncDes.Read(result, 0, result.Length)
                msEncDes.Close()
                csEncDes.Close()
                ReDim EncodeStringByte.Bytes(result.Length - 1)
                EncodeStringByte.Bytes = result
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "CreateCryptoServiceProvider ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "CreateCryptoServiceProvider ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        ''' <summary>
        ''' Puts the SHA-1 of text's UTF-16 bytes, resized to the requested count, into
        ''' EncodeStringByte.Bytes.
        ''' </summary>
        Private Sub Dim_EncProtHash160(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, _
                                       ByVal text As String, ByVal bytes As Integer)
            Try
                Dim SHA1 As New SHA1CryptoServiceProvider
                Dim texttobyte() As Byte = System.Text.Encoding.Unicode.GetBytes(text)
                Dim result() As Byte = SHA1.ComputeHash(texttobyte)
                ' SHA-1 gives 20 bytes. Asking for 8 keeps the first 8, asking for 24 appends 4
                ' zero bytes, and 0 leaves an empty array. A negative count throws, and the Catch
                ' records it.
                ReDim Preserve result(bytes - 1)
                ReDim EncodeStringByte.Bytes(result.Length - 1)
                EncodeStringByte.Bytes = result
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "GetHashIVKey Error ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "GetHashIVKey ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        ''' <summary>
        ''' Creates 8 random bytes that serve both as the IV and as the salt for
        ''' PasswordDeriveBytes, then derives a TripleDES key from Texto with SHA-1. Both are
        ''' returned through the ByRef key and IV.
        ''' </summary>
        Private Sub Dim_EncProtBasado_Sal(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, _
                                          ByVal Texto As String, ByRef key() As Byte, ByRef IV() As Byte)
            Try
                Dim TextoToByte() As Byte = System.Text.Encoding.Unicode.GetBytes(Texto)
                Fcn_EncSal(Idioma, EncodeStringByte, 8)
                ' If salt generation fails, key and IV are left unchanged.
                If EncodeStringByte.ErrorFcn = True Then Exit Sub
                IV = EncodeStringByte.Bytes
                Dim myTripleDES As New TripleDESCryptoServiceProvider
                Dim password As New PasswordDeriveBytes(TextoToByte, IV)
                ' A length of 192 bits gives a 24-byte key. The IV argument is the IV of a freshly
                ' created provider.
                key = password.CryptDeriveKey("TripleDES", "SHA1", 192, myTripleDES.IV)
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "GetHashIVKey Error ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "GetHashIVKey ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

        ''' <summary>
        ''' Fills EncodeStringByte.Bytes with Size cryptographically random bytes. A Size below 1
        ''' still produces one byte.
        ''' </summary>
        Private Sub Fcn_EncSal(ByVal Idioma As Integer, ByRef EncodeStringByte As Cls_Codificar_General.EncodeStringByte, ByVal Size As Integer)
            Try
                Dim random() As Byte
                If Size >= 1 Then
                    ReDim random(Size - 1)
                Else : ReDim random(0)
                End If
                Dim salt As New RNGCryptoServiceProvider
                salt.GetBytes(random)
                ReDim EncodeStringByte.Bytes(random.Length - 1)
                EncodeStringByte.Bytes = random
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True : EncodeStringByte.ErrorExcp = ex : EncodeStringByte.ErrorCod = 1
                EncodeStringByte.ErrorMensaje = "Crear texto aleatorio. ( " & ex.HResult & " ) " & ex.Message
                If Idioma = 1 Then EncodeStringByte.ErrorMensaje = "Random text generator. ( " & ex.HResult & " ) " & ex.Message
                Cls_Codificar_General.Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
        End Sub

    End Class

End Namespace
