Namespace Cls_Codificacion
Public Module Mdl_Cadenas

    ''' <summary>
    ''' Gives the position of each column inside the array of columns passed to Fcn_EnumArray, in
    ''' the same order as the fields of EncodeArray.
    ''' </summary>
    Enum EncodeArrayEnum
        Id = 0
        Estado = 1
        Nombre = 2
        NombreAlias = 3
        ValorEnum = 4
        Referencia = 5
        Codigo = 6
        Extension = 7
        InfEsp = 8
        InfEng = 9
    End Enum

    ''' <summary>
    ''' Holds one row copied out of the column arrays by Fcn_EnumArray; Estado receives the Nombre
    ''' of the state object, not the object itself.
    ''' </summary>
    Structure EncodeArray
        Dim Id As Integer
        Dim Estado As String
        Dim Nombre As String
        Dim NombreAlias As String
        Dim ValorEnum As Integer
        Dim Referencia As String
        Dim Codigo As String
        Dim Extension As String
        Dim InfEsp As String
        Dim InfEng As String
    End Structure


    ''' <summary>
    ''' Scans a table stored as one array per column and skips rows whose state Nombre is
    ''' "Desactivado". It returns the first remaining row whose alias matches NombreAlias or, when
    ''' no alias is given, whose ValorEnum equals the argument. The row count comes from the Id
    ''' column, so every other column needs at least as many entries. Idioma is not read.
    ''' </summary>
    Function Fcn_EnumArray(ByVal Idioma As Integer, ByVal ArrayEnum As System.Array(), Optional ByVal NombreAlias As String = Nothing, Optional ByVal ValorEnum As Integer = Nothing) As EncodeArray
        Dim ComprobarAlias As Boolean = True
        Dim bolEncontrado As Boolean = False
        Dim EnumArray As New EncodeArray
        Try

            ' This blank record is returned when nothing matches: numeric fields 0, Nombre and
            ' NombreAlias Nothing, and the other strings "".
            EnumArray.Id = Nothing
            EnumArray.Estado = ""
            EnumArray.Nombre = Nothing
            EnumArray.NombreAlias = Nothing
            EnumArray.ValorEnum = Nothing
            EnumArray.Referencia = ""
            EnumArray.Codigo = ""
            EnumArray.Extension = ""
            EnumArray.InfEsp = ""
            EnumArray.InfEng = ""

            ' VB treats Nothing and "" as equal here, so an empty alias also falls back to the
            ' ValorEnum search. Since ValorEnum defaults to 0, a call with neither argument finds
            ' the first active row whose value is 0.
            If NombreAlias <> Nothing Then
                ComprobarAlias = False
                ' Only the argument is trimmed and lowered; the stored alias Nombre is compared as
                ' is, so stored aliases only match if they are already lower case.
                NombreAlias = NombreAlias.Trim.ToLower()
            End If

            For intCount As Integer = 0 To ArrayEnum(EncodeArrayEnum.Id).GetUpperBound(0)
                If ArrayEnum(EncodeArrayEnum.Estado)(intCount).Nombre <> "Desactivado" Then
                    If ComprobarAlias = True Then
                        If ArrayEnum(EncodeArrayEnum.ValorEnum)(intCount) = ValorEnum Then bolEncontrado = True
                    Else
                        If ArrayEnum(EncodeArrayEnum.NombreAlias)(intCount).Nombre = NombreAlias Then bolEncontrado = True
                    End If
                End If

                ' The first match returns at once from inside the loop, so later rows with the
                ' same value or alias are never seen.
                If bolEncontrado = True Then
                    EnumArray.Id = ArrayEnum(EncodeArrayEnum.Id)(intCount)
                    EnumArray.Estado = ArrayEnum(EncodeArrayEnum.Estado)(intCount).Nombre
                    EnumArray.Nombre = ArrayEnum(EncodeArrayEnum.Nombre)(intCount)
                    EnumArray.NombreAlias = ArrayEnum(EncodeArrayEnum.NombreAlias)(intCount)
                    EnumArray.ValorEnum = ArrayEnum(EncodeArrayEnum.ValorEnum)(intCount)
                    EnumArray.Referencia = ArrayEnum(EncodeArrayEnum.Referencia)(intCount)
                    EnumArray.Codigo = ArrayEnum(EncodeArrayEnum.Codigo)(intCount)
                    EnumArray.Extension = ArrayEnum(EncodeArrayEnum.Extension)(intCount)
                    EnumArray.InfEsp = ArrayEnum(EncodeArrayEnum.InfEsp)(intCount)
                    EnumArray.InfEng = ArrayEnum(EncodeArrayEnum.InfEng)(intCount)
                    Return EnumArray
                End If
            Next
            Return EnumArray
        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Net.Sockets.SocketException
        Catch ex As ObjectDisposedException
        Catch ex As NullReferenceException
        Catch ex As Exception
            ' The four specific exception types above have empty handlers and leave without a
            ' Return, so they yield a default EncodeArray whose strings are Nothing. Any other
            ' exception returns the record as filled so far.
            Return EnumArray
        End Try
    End Function

    ''' <summary>
    ''' Serializes the whole object graph with BinaryFormatter. MyObject's type and everything it
    ''' references must be marked Serializable, or Serialize throws; Fcn_BytetoObject reverses the
    ''' process.
    ''' </summary>
    Function Fcn_ObjecttoByte(ByVal MyObject As Object) As Byte()
        Dim Fcn_bytFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim Fcn_MemStream As New System.IO.MemoryStream()
        Fcn_bytFormatter.Serialize(Fcn_MemStream, MyObject)
        Return Fcn_MemStream.ToArray()

    End Function

    ''' <summary>
    ''' Copies the unmanaged layout of a structure into a managed array through a temporary HGlobal
    ''' block of Marshal.SizeOf bytes. obj needs a type with a defined layout, or SizeOf throws.
    ''' </summary>
    Private Function Fcn_ObjectToByteArray(ByVal obj As Object) As Byte()
        Dim int_objSize As Integer = System.Runtime.InteropServices.Marshal.SizeOf(obj)
        Dim i_obj As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(int_objSize)
        System.Runtime.InteropServices.Marshal.StructureToPtr(obj, i_obj, False)
        Dim Fcn_Bytespuros(int_objSize - 1) As Byte
        System.Runtime.InteropServices.Marshal.Copy(i_obj, Fcn_Bytespuros, 0, int_objSize)
        System.Runtime.InteropServices.Marshal.FreeHGlobal(i_obj)
        Return Fcn_Bytespuros
    End Function

    ''' <summary>
    ''' Deserialize returns Object, which is converted implicitly to TypeDinamic, so a stream
    ''' holding another type throws InvalidCastException.
    ''' </summary>
    Function Fcn_BytetoObject(Of TypeDinamic)(ByVal ByteArray() As Byte) As TypeDinamic
        Dim Fcn_bytFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim Fcn_MemStream As New System.IO.MemoryStream(ByteArray)
        Return Fcn_bytFormatter.Deserialize(Fcn_MemStream)

    End Function

    ''' <summary>
    ''' Writes each byte in decimal followed by ";", so {1, 255} gives "1;255;" with a trailing
    ''' separator, and an empty array gives "".
    ''' </summary>
    Function Fcn_ArrayBytesToCommaString(ByVal ArryByte() As Byte) As String
        Dim Fcn_Cadena As String = ""
        For Each Fcn_Char As Byte In ArryByte
            Fcn_Cadena &= String.Format("{0};", Fcn_Char)
        Next
        Return Fcn_Cadena
    End Function

    Function Fcn_ArrayByteToDecimalToString(ByVal ArryByte() As Byte) As String
        Dim decNumber As Decimal
        Dim Fcn_Cadena As String = ""
        For Each Fcn_Char As Byte In ArryByte
            decNumber = Fcn_ConvertByteDecimal(Fcn_Char)
            If Fcn_Cadena.Length > 0 Then Fcn_Cadena &= "."
            Fcn_Cadena &= decNumber.ToString
        Next
        Return Fcn_Cadena
    End Function

    Function Fcn_ConvertByteDecimal(ByVal byteVal As Byte) As Decimal
        Fcn_ConvertByteDecimal = Convert.ToDecimal(byteVal)
    End Function

    ''' <summary>
    ''' Convert.ToByte rounds to the nearest integer, with halves going to even, so 2.5 gives 2;
    ''' values outside 0 to 255 throw and are mapped to 0.
    ''' </summary>
    Function Fcn_ConvertDecimalByte(ByVal decimalVal As Decimal) As Byte
        Try
            Fcn_ConvertDecimalByte = Convert.ToByte(decimalVal)
        Catch ex As Exception
            Fcn_ConvertDecimalByte = 0
        End Try
    End Function

    ''' <summary>
    ''' The byte becomes the character with the same code point, so 65 gives "A"; Chr(0) is the
    ''' fallback.
    ''' </summary>
    Function Fcn_ConvertBytetoChar(ByVal ByteVal As Byte) As Char
        Try
            Fcn_ConvertBytetoChar = Convert.ToChar(ByteVal)
        Catch ex As Exception
            Fcn_ConvertBytetoChar = Chr(0)
        End Try
    End Function

    ''' <summary>
    ''' Characters above code point 255 throw OverflowException and come back as 0, so the mapping
    ''' only round-trips within that range.
    ''' </summary>
    Function Fcn_ConvertChartoByte(ByVal CharVal As Char) As Byte
        Try
            Fcn_ConvertChartoByte = Convert.ToByte(CharVal)
        Catch ex As Exception
            Fcn_ConvertChartoByte = 0
        End Try
    End Function

    ''' <summary>
    ''' Reinterprets the bits as two's complement: 200 becomes 200 - 256 = -56, and 127 stays 127.
    ''' </summary>
    Function Fcn_ConvertBytetoSByte(ByVal ByteVal As Byte) As SByte
        Try
            'Los valores de 128 a 255 pasan a -128 a -1
            Fcn_ConvertBytetoSByte = Convert.ToSByte(CInt(ByteVal) - If(ByteVal > 127, 256, 0))
        Catch ex As Exception
            Fcn_ConvertBytetoSByte = 0
        End Try
    End Function

    ''' <summary>
    ''' This is not the inverse of Fcn_ConvertBytetoSByte: negative values overflow and return 0, so
    ''' -56 gives 0, not 200.
    ''' </summary>
    Function Fcn_ConvertSBytetoByte(ByVal SByteVal As SByte) As Byte
        Try
            Fcn_ConvertSBytetoByte = Convert.ToByte(SByteVal)
        Catch ex As Exception
            Fcn_ConvertSBytetoByte = 0
        End Try
    End Function

    ''' <summary>
    ''' Widening a byte cannot fail; the result of the Convert call is discarded and the byte is
    ''' assigned directly.
    ''' </summary>
    Function Fcn_ConvertBytetoUint16(ByVal ByteVal As Byte) As UInt16
        Try
            Convert.ToUInt16(ByteVal)
            Fcn_ConvertBytetoUint16 = ByteVal
        Catch ex As Exception
            Fcn_ConvertBytetoUint16 = 0
        End Try
    End Function

    ''' <summary>
    ''' Values above 255 overflow and return 0, so 300 gives 0 rather than a truncated 44.
    ''' </summary>
    Function Fcn_ConvertUint16toByte(ByVal UShortVal As UInt16) As Byte
        Try
            Fcn_ConvertUint16toByte = Convert.ToByte(UShortVal)
        Catch ex As Exception
            Fcn_ConvertUint16toByte = 0
        End Try
    End Function

    ''' <summary>
    ''' Produces standard Base64 text; a Nothing array is caught and Nothing is returned.
    ''' </summary>
    Function Fcn_BytesToString(bytes As Byte()) As String
        Dim output As String
        Try
            output = Convert.ToBase64String(bytes)
        Catch ex As ArgumentNullException
        End Try
        Return output
    End Function

    ''' <summary>
    ''' Decodes Base64 text. Nothing input, or text with a wrong length or invalid characters,
    ''' returns Nothing instead of throwing.
    ''' </summary>
    Function Fcn_StringToBytes(Base64String As String) As Byte()
        Dim output As Byte()
        Try
            output = Convert.FromBase64String(Base64String)
        Catch ex As ArgumentNullException
            Return output
        Catch ex As FormatException
            Return output
        End Try
        Return output
    End Function

    ''' <summary>
    ''' Modo 1 encodes the text as UTF-8 and then as Base64, so "Hola" gives "SG9sYQ=="; Modo 2
    ''' reverses it. Empty or Nothing input, and invalid Base64 in Modo 2, return "".
    ''' </summary>
    Function Fcn_StringToBase64String(ByVal Modo As Integer, ByVal Original As String) As String
        Dim Resultado As String
        If Original Is Nothing Or Original = "" Then
            Fcn_StringToBase64String = ""
            Exit Function
        End If
        Try
            Dim Bytes() As Byte
            If Modo = 1 Then
                Bytes = System.Text.Encoding.UTF8.GetBytes(Original)
                Resultado = System.Convert.ToBase64String(Bytes)
            End If
            If Modo = 2 Then
                Bytes = System.Convert.FromBase64String(Original)
                Resultado = System.Text.Encoding.UTF8.GetString(Bytes)
            End If

        Catch ex As Exception
            Fcn_StringToBase64String = ""
            Exit Function
        End Try
        Fcn_StringToBase64String = Resultado
    End Function

    ''' <summary>
    ''' Modo picks the decoder: 0 is ASCII, where bytes above 127 become "?"; 1 is the platform
    ''' default encoding; 2 is UTF-16 little-endian; 3 is UTF-8. Any other Modo leaves Encodding as
    ''' Nothing, and GetString then throws NullReferenceException.
    ''' </summary>
    Function Fcn_ArrayBytesToString(ByVal bytes As Byte(), ByVal Modo As Integer) As String
        Dim Encodding As System.Text.Encoding
        If Modo = 0 Then Encodding = System.Text.ASCIIEncoding.ASCII
        If Modo = 1 Then Encodding = System.Text.ASCIIEncoding.Default
        If Modo = 2 Then Encodding = System.Text.ASCIIEncoding.Unicode
        If Modo = 3 Then Encodding = System.Text.ASCIIEncoding.UTF8
        Return Encodding.GetString(bytes)
    End Function

    ''' <summary>
    ''' Decodes only the first NumBytes bytes, which must not exceed the array length. Modo uses the
    ''' numbering of Fcn_ArrayBytesToString, and any other value returns Nothing. With Modo 2, an
    ''' odd NumBytes leaves half a character, which decodes as a replacement character.
    ''' </summary>
    Function Fcn_ArrayBytesNumToString(ByVal bytes As Byte(), ByVal NumBytes As Integer, ByVal Modo As Integer) As String
        If Modo = 0 Then
            Fcn_ArrayBytesNumToString = System.Text.ASCIIEncoding.ASCII.GetString(bytes, 0, NumBytes)
        ElseIf Modo = 1 Then
            Fcn_ArrayBytesNumToString = System.Text.ASCIIEncoding.Default.GetString(bytes, 0, NumBytes)
        ElseIf Modo = 2 Then
            Fcn_ArrayBytesNumToString = System.Text.ASCIIEncoding.Unicode.GetString(bytes, 0, NumBytes)
        ElseIf Modo = 3 Then
            Fcn_ArrayBytesNumToString = System.Text.ASCIIEncoding.UTF8.GetString(bytes, 0, NumBytes)
        End If
    End Function

    ''' <summary>
    ''' Encodes with the same Modo numbering as Fcn_ArrayBytesToString. With Modo 0, characters
    ''' outside ASCII are written as "?" bytes, and a Modo outside 0 to 3 returns Nothing.
    ''' </summary>
    Function Fcn_StringToArrayBytes(ByVal Str As String, ByVal Modo As Integer) As Byte()
        If Modo = 0 Then
            Fcn_StringToArrayBytes = System.Text.ASCIIEncoding.ASCII.GetBytes(Str)
        ElseIf Modo = 1 Then
            Fcn_StringToArrayBytes = System.Text.ASCIIEncoding.Default.GetBytes(Str)
        ElseIf Modo = 2 Then
            Fcn_StringToArrayBytes = System.Text.ASCIIEncoding.Unicode.GetBytes(Str)
        ElseIf Modo = 3 Then
            Fcn_StringToArrayBytes = System.Text.ASCIIEncoding.UTF8.GetBytes(Str)
        End If
    End Function

    Function Fcn_ArrayBytesToString(ByVal bytes As Byte(), ByVal Encodding As System.Text.Encoding) As String
        Return Encodding.GetString(bytes)
    End Function

    Function Fcn_StringToArrayBytes(ByVal Str As String, ByVal Encodding As System.Text.Encoding) As Byte()
        Return Encodding.GetBytes(Str)
    End Function

    ''' <summary>
    ''' Compares BufferLen bytes of Buffer1 from Offset1 with Buffer2 from Offset2; with BufferLen
    ''' and both offsets 0 it compares whole arrays of equal length. If both buffers end at the same
    ''' step the result is True, and if only one ends it is False. {1,2,3,4} at offset 2 against
    ''' {3,4} at 0 with BufferLen 3 matches 3 and 4, then both run out together and gives True.
    ''' </summary>
    Function Fcn_CompareByteArrays(ByVal Buffer1() As Byte, ByVal Offset1 As Integer, _
           ByVal Buffer2() As Byte, ByVal Offset2 As Integer, ByVal BufferLen As Integer) As Boolean
        Dim ColIndex1, ColIndex2 As Integer
        Dim ColSize1, ColSize2 As Integer
        ColIndex1 = 0 : ColIndex2 = 0
        ColSize1 = Buffer1.Length : ColSize2 = Buffer2.Length

        If BufferLen = 0 And Offset1 = 0 And Offset2 = 0 Then
            If ColSize1 <> ColSize2 Then Return False
            BufferLen = ColSize1
        End If

        ' ColIndex2 starts one before Offset2 because it is advanced at the top of each pass,
        ' which keeps it in step with ColIndex1.
        ColIndex2 = Offset2 - 1
        For ColIndex1 = Offset1 To BufferLen + Offset1 - 1
            ColIndex2 += 1
            If (ColIndex1 >= ColSize1 And ColIndex2 >= ColSize2) Then
                Return True
            ElseIf ColIndex1 >= ColSize1 Or ColIndex2 >= ColSize2 Then
                Return False
            ElseIf Buffer1.GetValue(ColIndex1) <> Buffer2.GetValue(ColIndex2) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies bytes from Offset onward into a new array. With BufferLen 0 it copies up to, but not
    ''' including, the SeparadorLimite-th Separador, or to the end when SeparadorLimite is 0 or
    ''' less; otherwise it copies up to BufferLen bytes. For "a;b;c" with Offset 0, ";" and limit 2,
    ''' the result is "a;b". If nothing is copied, the result is Nothing.
    ''' </summary>
    Function Fcn_ExtractByteArray(ByVal Buffer() As Byte, ByVal BufferLen As Integer, _
          ByVal Offset As Integer, ByVal Separador As Char, ByVal SeparadorLimite As Integer) As Byte()
        Dim TodoOK As Boolean = False : Dim Final As Boolean
        Dim ColIndex As Integer = 0 : Dim ColIndexResul As Integer = 0
        Dim SeparadorCount As Integer = 0
        Dim Result() As Byte

        ' A Char converted to String always has length 1, so this test reduces to BufferLen = 0.
        If BufferLen = 0 And Separador <> "" Then _
            TodoOK = True

        For ColIndex = Offset To Buffer.Length - 1
            Final = False
            If TodoOK Then
                ' The separator is matched by its UTF-16 code, so only characters up to 255 can
                ' ever equal a byte.
                If Buffer(ColIndex) = AscW(Separador) Then
                    SeparadorCount += 1
                    If SeparadorLimite > 0 And SeparadorCount >= SeparadorLimite Then _
                        Exit For
                End If
                Final = True
            Else
                If ColIndexResul + 1 <= BufferLen Then
                    Final = True
                Else
                    Exit For
                End If
            End If

            If Final Then
                ReDim Preserve Result(ColIndexResul)
                Result(ColIndexResul) = Buffer(ColIndex)
                ColIndexResul += 1
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Splits CamposExtra on Separador and adds each field as a subitem of Item. Fields whose
    ''' zero-based index appears in CamposExtraNoIns, wrapped in separators, are left out. For
    ''' "a;b;c" with ";" and ";1;", it adds "a" and "c" and returns 3, because the count includes
    ''' skipped fields. An empty CamposExtra adds one empty subitem and returns 1.
    ''' </summary>
    Function Fcn_RecConcatLecListView(ByVal Idioma As Integer, ByVal Separador As Char, ByRef Item As System.Windows.Forms.ListViewItem, ByVal CamposExtra As String, ByVal CamposExtraNoIns As String) As Integer
        Dim CharIndex As Integer = 0
        Dim StrResto As String
        Dim IndexSeparador As Integer
        Dim CamposNoIns As Integer
        Dim Fcn_CamposExtra As String = CamposExtra
        StrResto = Fcn_CamposExtra
        Do
            IndexSeparador = InStr(StrResto, Separador)
            ' The check runs before CharIndex is incremented, so it tests the zero-based position
            ' of the current field.
            CamposNoIns = InStr(CamposExtraNoIns, Separador & CharIndex.ToString & Separador)
            If IndexSeparador > 0 Then
                CharIndex += 1
                If CamposNoIns = 0 Then Item.SubItems.Add(StrResto.Substring(0, IndexSeparador - 1))
                StrResto = Mid(StrResto, IndexSeparador + 1)
            Else
                CharIndex += 1
                If CamposNoIns = 0 Then Item.SubItems.Add(StrResto)
                Exit Do
            End If
        Loop
        Return CharIndex
    End Function

    ''' <summary>
    ''' Returns the zero-based field CampoRec of CamposExtra, split on Separador and untrimmed: for
    ''' "a;b;c", 1 gives "b" and 5 gives "". A trailing separator makes a final empty field, so "a;"
    ''' with CampoRec 1 gives "".
    ''' </summary>
    Function Fcn_RecConcat(ByVal Idioma As Integer, ByVal Separador As Char, ByVal CamposExtra As String, ByVal CampoRec As Integer) As String
        Dim CharIndex As Integer = 0
        Dim StrResto As String
        Dim IndexSeparador As Integer
        StrResto = CamposExtra
        Do
            IndexSeparador = InStr(StrResto, Separador)
            If IndexSeparador > 0 Then
                CharIndex += 1
                If CharIndex - 1 = CampoRec Then
                    Return StrResto.Substring(0, IndexSeparador - 1)
                End If
                StrResto = Mid(StrResto, IndexSeparador + 1)
            Else
                CharIndex += 1
                If CharIndex - 1 = CampoRec Then
                    Return StrResto
                Else
                    Return ""
                End If
            End If
        Loop
    End Function

    ''' <summary>
    ''' Splits CamposExtra on Separador into ArrayArgumentos, trims each field and returns the
    ''' number of fields. Empty fields between separators are kept as "", but a trailing separator
    ''' adds no final field: " a ; ;b;" gives "a", "", "b" and returns 3.
    ''' </summary>
    Function Fcn_RecConcatLec(ByVal Idioma As Integer, ByVal Separador As Char, ByVal CamposExtra As String, ByRef ArrayArgumentos() As String) As Integer
        Dim Final As Boolean = False
        Dim StrResto As String = CamposExtra
        Dim StrField As String = ""
        Dim CharIndex As Integer = 0
        Dim IndexSeparador As Integer

        Do While Final = False
            Try
                ' A Nothing CamposExtra throws here; the Catch ends the loop, 0 is returned and
                ' the array is left untouched.
                If StrResto.Length = 0 Then Exit Do
                IndexSeparador = InStr(StrResto, Separador)
                If IndexSeparador > 0 Then
                    If IndexSeparador = 1 Then
                        StrField = ""
                    Else
                        StrField = StrResto.Substring(0, IndexSeparador - 1).Trim
                    End If
                    StrResto = Mid(StrResto, IndexSeparador + 1)
                Else
                    StrField = StrResto
                    Final = True
                End If
                If IndexSeparador > 0 Or StrField.Length > 0 Then
                    CharIndex += 1
                    ' ReDim to CharIndex leaves one spare Nothing slot after the last field, so
                    ' the array length is the count plus one; callers should rely on the return
                    ' value.
                    ReDim Preserve ArrayArgumentos(CharIndex)
                    ArrayArgumentos(CharIndex - 1) = StrField.Trim
                End If
            Catch ex As Exception
                Exit Do
            End Try
        Loop
        Return CharIndex
    End Function

    ''' <summary>
    ''' Joins the texts of subitems ColIni to ColFin with Separador, prefixed by the item's
    ''' ImageIndex when ColImageInc is 1; subitem 0 is the item's own text. With ImageIndex 2 and
    ''' subitems 1 and 2 holding "x" and "y", the result is "2;x;y".
    ''' </summary>
    Function Fcn_RecConcatGrbListView(ByVal Idioma As Integer, ByVal Separador As Char, ByVal listViewItem As System.Windows.Forms.ListViewItem, ByVal ColIni As Integer, ByVal ColFin As Integer, ByVal ColImageInc As Integer) As String
        Dim Fcn_CamposExtra As String = ""
        Dim Fcn_Texto As String
        Dim Fcn_ImageIndex As Integer
        Dim Fcn_Col As Integer

        If ColImageInc = 1 Then
            Fcn_ImageIndex = listViewItem.ImageIndex
            Fcn_CamposExtra = Fcn_ImageIndex.ToString
        End If

        For Fcn_Col = ColIni To ColFin
            ' The separator is added only once the string is non-empty, so without the image
            ' prefix, leading empty texts leave no separator behind them.
            If Fcn_CamposExtra.Length > 0 Then Fcn_CamposExtra &= Separador
            Fcn_Texto = ""
            Try
                Fcn_Texto = listViewItem.SubItems(Fcn_Col).Text
            Catch ex As Exception
                ' An index past the last subitem throws ArgumentOutOfRangeException, and the
                ' column is then written as "Unknow".
                If Fcn_Texto.Length = 0 Then Fcn_Texto = "Unknow"
            End Try
            Fcn_CamposExtra &= Fcn_Texto
        Next

        Return Fcn_CamposExtra
    End Function

End Module
End Namespace
