Option Compare Binary
Option Infer On
Imports System

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Crypto
''' <summary>
''' Shared helpers for converting between byte arrays, strings, Base64 and small numeric types, and
''' for splitting and joining separator-delimited records into and out of ListView items.
''' </summary>
Public Module Mdl_Cadenas

    ''' <summary>
    ''' The member order matches the column indexes 0 to 9 that Fcn_EnumArray reads from ArrayEnum,
    ''' so reordering members breaks that mapping.
    ''' </summary>
    Public Enum EncodeArrayEnum As Integer
        Id
        Estado
        Nombre
        NombreAlias
        ValorEnum
        Referencia
        Codigo
        Extension
        InfEsp
        InfEng
    End Enum
    ''' <summary>
    ''' Holds one row copied out of the column table searched by Fcn_EnumArray, with one field per
    ''' EncodeArrayEnum column.
    ''' </summary>
    Public Structure EncodeArray
        Public Id As Integer
        Public Estado As String
        Public Nombre As String
        Public NombreAlias As String
        Public ValorEnum As Integer
        Public Referencia As String
        Public Codigo As String
        Public Extension As String
        Public InfEsp As String
        Public InfEng As String
    End Structure
    ''' <summary>
    ''' ArrayEnum is a set of parallel columns: ArrayEnum(c)(Y) is column c of row Y, and column 0
    ''' sets the row count. Only rows whose column 1 reads "0" are considered. The first such row
    ''' that matches is copied out, matching on column 3 when an alias is given and on column 4
    ''' otherwise. If no row matches, or anything throws, the all-default record built below is
    ''' returned.
    ''' </summary>
    Public Function Fcn_EnumArray(ByVal Idioma As Integer, ByVal ArrayEnum() As Array,
                                  Optional ByVal NombreAlias As String = Nothing, Optional ByVal ValorEnum As Integer = 0) As EncodeArray
        Dim Array As New EncodeArray
        Dim AliasSi, Fnd As Boolean
        AliasSi = True
        Fnd = False
        Try
            Array.Id = 0
            Array.Estado = ""
            Array.Nombre = ""
            Array.NombreAlias = ""
            Array.ValorEnum = 0
            Array.Referencia = ""
            Array.Codigo = ""
            Array.Extension = ""
            Array.InfEsp = ""
            Array.InfEng = ""
            ' In VB a string compared with Nothing is treated as "", so an empty alias also falls
            ' back to matching by ValorEnum.
            If NombreAlias <> Nothing Then
                AliasSi = False
                ' Only the argument is trimmed and lowercased. Option Compare Binary makes the
                ' test below case-sensitive, so column 3 must already hold lowercase text to
                ' match.
                NombreAlias = NombreAlias.Trim.ToLower
            End If
            For Y As Integer = 0 To ArrayEnum(0).GetUpperBound(0)
                If ArrayEnum(1)(Y).ToString + "" = "0" Then
                    If AliasSi = True Then

                        If ArrayEnum(4)(Y) = ValorEnum Then
                            Fnd = True
                        End If
                    End If
                    If AliasSi = False Then

                        If ArrayEnum(3)(Y).ToString + "" = NombreAlias Then
                            Fnd = True
                        End If
                    End If

                    ' Fnd is never reset, but the Return below leaves on the first hit, so only
                    ' one row is ever copied.
                    If Fnd = True Then
                        Array.Id = ArrayEnum(0)(Y)
                        Array.Estado = ArrayEnum(1)(Y).ToString + ""
                        Array.Nombre = ArrayEnum(2)(Y)
                        Array.NombreAlias = ArrayEnum(3)(Y)
                        Array.ValorEnum = ArrayEnum(4)(Y)
                        Array.Referencia = ArrayEnum(5)(Y)
                        Array.Codigo = ArrayEnum(6)(Y)
                        Array.Extension = ArrayEnum(7)(Y)
                        Array.InfEsp = ArrayEnum(8)(Y)
                        Array.InfEng = ArrayEnum(9)(Y)
                        Return Array
                    End If
                End If
            Next
            Return Array

        Catch ThreadAbortException As System.Threading.ThreadAbortException
        Catch SocketException As System.Net.Sockets.SocketException
        Catch ObjectDisposedException As System.ObjectDisposedException
        Catch NullReferenceException As System.NullReferenceException
        Catch Exception As Exception
            Return Array
        End Try
    End Function

    ''' <summary>
    ''' Fcn_BytetoObject reverses this BinaryFormatter round trip. The object's type must be
    ''' serializable or Serialize throws.
    ''' </summary>
    Public Function Fcn_ObjecttoByte(ByVal MyObject As Object) As Byte()
        Dim bf As New BinaryFormatter()
        Dim ms As New MemoryStream()
        bf.Serialize(ms, MyObject)
        Return ms.ToArray()
    End Function


    ''' <summary>
    ''' Copies the unmanaged layout of a structure through a temporary HGlobal block, which is freed
    ''' once the bytes are copied out. Reference fields are marshalled rather than copied as managed
    ''' pointers.
    ''' </summary>
    Private Function StructureToBytes(ByVal MyStruct As Object) As Byte()

        Dim size As Integer = Marshal.SizeOf(MyStruct)
        Dim ptr1 As IntPtr = Marshal.AllocHGlobal(size)
        Marshal.StructureToPtr(MyStruct, ptr1, False)
        Dim arr(size - 1) As Byte
        Marshal.Copy(ptr1, arr, 0, size)
        Marshal.FreeHGlobal(ptr1)
        Return arr
    End Function

    ''' <summary>
    ''' CType throws InvalidCastException when the deserialized object is not a TypeDinamic.
    ''' </summary>
    Public Function Fcn_BytetoObject(Of TypeDinamic)(ByVal ByteArray As Byte()) As TypeDinamic
        Dim bf As New BinaryFormatter()
        Dim ms As New MemoryStream(ByteArray)
        Return CType(bf.Deserialize(ms), TypeDinamic)
    End Function

    ''' <summary>
    ''' Writes each byte in decimal followed by a semicolon, so {1, 20} becomes "1;20;" with a
    ''' trailing separator, and an empty array gives "".
    ''' </summary>
    Public Function Fcn_ArrayBytesToCommaString(ByVal ArryByte As Byte()) As String
        Dim Response As String
        Dim AByte As Byte

        Response = ""
        For Each AByte In ArryByte
            Response = String.Format("{0}{1};", Response, AByte)
        Next
        Return Response
    End Function

    Public Function Fcn_ArrayByteToDecimalToString(ByVal ArryByte As Byte()) As String
        Dim ArrayByte As Byte()
        Dim Dcm As Decimal
        Dim OutPut As String
        Dim i As Integer
        OutPut = ""
        ArrayByte = ArryByte
        i = 0
        Do While i < ArrayByte.Length
            Dcm = Fcn_ConvertByteDecimal(ArrayByte(i))
            If OutPut.Length > 0 Then
                OutPut = OutPut & "."
            End If
            OutPut = OutPut & Dcm.ToString
            i += 1
        Loop
        Return OutPut
    End Function
    Public Function Fcn_ConvertByteDecimal(ByVal byteVal As Byte) As Decimal
        Return System.Convert.ToDecimal(byteVal)
    End Function
    ''' <summary>
    ''' Convert.ToByte rounds half to even, so 2.5 gives 2 and 3.5 gives 4. Values outside 0 to 255
    ''' overflow, and the catch turns that into 0.
    ''' </summary>
    Public Function Fcn_ConvertDecimalByte(ByVal decimalVal As Decimal) As Byte
        Dim Response As Byte
        Try
            Response = System.Convert.ToByte(decimalVal)
            Return Response
        Catch ex As Exception
            Response = 0
            Return Response
        End Try
    End Function
    Public Function Fcn_ConvertBytetoChar(ByVal ByteVal As Byte) As Char
        Dim Response As Char
        Try
            Response = System.Convert.ToChar(ByteVal)
            Return Response
        Catch ex As Exception
            Response = Chr(0)
            Return Response
        End Try
    End Function
    ''' <summary>
    ''' Characters above code 255, such as "€", overflow Convert.ToByte and come back as 0.
    ''' </summary>
    Public Function Fcn_ConvertChartoByte(ByVal CharVal As Char) As Byte
        Dim Response As Byte
        Try
            Response = System.Convert.ToByte(CharVal)
            Return Response
        Catch ex As Exception
            Response = 0
            Return Response
        End Try
    End Function
    ''' <summary>
    ''' For example, 200 becomes 200 - 256 = -56.
    ''' </summary>
    Public Function Fcn_ConvertBytetoSByte(ByVal ByteVal As Byte) As SByte
        Dim Response As SByte
        Try
            ' 128 to 255 become -128 to -1
            Response = System.Convert.ToSByte(CInt(ByteVal) - If(ByteVal > 127, 256, 0))
            Return Response
        Catch ex As Exception
            Response = 0
            Return Response
        End Try
    End Function
    ''' <summary>
    ''' Negative inputs throw OverflowException and return 0, so -56 does not map back to 200.
    ''' </summary>
    Public Function Fcn_ConvertSBytetoByte(ByVal SByteVal As SByte) As Byte
        Dim Response As Byte
        Try
            Response = System.Convert.ToByte(SByteVal)
            Return Response
        Catch ex As Exception
            Response = 0
            Return Response
        End Try
    End Function
    Public Function Fcn_ConvertBytetoUint16(ByVal ByteVal As Byte) As UInt16
        Dim Response As UInt16
        Try
            System.Convert.ToUInt16(ByteVal)
            Response = ByteVal
            Return Response
        Catch ex As Exception
            Response = 0
            Return Response
        End Try
    End Function
    ''' <summary>
    ''' Values above 255 overflow and return 0.
    ''' </summary>
    Public Function Fcn_ConvertUint16toByte(ByVal UShortVal As UInt16) As Byte
        Dim Response As Byte
        Try
            Response = System.Convert.ToByte(UShortVal)
            Return Response
        Catch ex As Exception
            Response = 0
            Return Response
        End Try
    End Function
    ''' <summary>
    ''' Null input is caught, and Response is returned still unassigned, which is Nothing.
    ''' </summary>
    Public Function Fcn_BytesToString(ByVal bytes() As Byte) As String
        Dim Response As String
        Try
            Response = System.Convert.ToBase64String(bytes)
            Return Response
        Catch ex As System.ArgumentNullException
            Return Response
        End Try
    End Function
    ''' <summary>
    ''' Null or malformed Base64 returns Nothing instead of throwing.
    ''' </summary>
    Public Function Fcn_StringToBytes(ByVal Base64String As String) As Byte()
        Dim Response() As Byte
        Try
            Response = System.Convert.FromBase64String(Base64String)
            Return Response
        Catch ex As System.ArgumentNullException
            Return Response
        Catch ex As System.FormatException
            Return Response
        End Try
    End Function

    ''' <summary>
    ''' Modo 1 encodes the text as UTF-8 and then as Base64. Modo 2 decodes Base64 back into UTF-8
    ''' text. Any other Modo leaves s unassigned, so Nothing is returned.
    ''' </summary>
    Public Function Fcn_StringToBase64String(ByVal Modo As Integer, ByVal Original As String) As String
        Dim b() As Byte
        Dim s As String

        If (Original Is Nothing) Or Original = "" Then Return ""
        Try
            If Modo = 1 Then   '''' 1= NO CIFRADO
                b = Encoding.UTF8.GetBytes(Original)
                s = System.Convert.ToBase64String(b)
            ElseIf Modo = 2 Then  '''' 2=CIFRADO - RECIBIDO CIFRADO
                b = System.Convert.FromBase64String(Original)
                s = Encoding.UTF8.GetString(b)
            End If
        Catch ex As Exception
            ' Invalid Base64 in Modo 2 ends up here and gives "".
            Return ""
        End Try
        Return s

    End Function

    ''' <summary>
    ''' Modo codes are 0 ASCII, 1 machine default, 2 UTF-16 little-endian (Encoding.Unicode) and 3
    ''' UTF-8. The same codes are used by the two functions that follow.
    ''' </summary>
    Public Function Fcn_ArrayBytesToString(ByVal bytes() As Byte, ByVal Modo As Integer) As String
        Dim Encoder As Encoding
        If Modo = 0 Then   '''' 0= ASCII
            Encoder = Encoding.ASCII
        ElseIf Modo = 1 Then  '''' 1=DEFECTO MACHINE
            Encoder = Encoding.Default
        ElseIf Modo = 2 Then      '''' 2=UNICODE
            Encoder = Encoding.Unicode
        ElseIf Modo = 3 Then      '''' 3=UTF8
            Encoder = Encoding.UTF8
        End If
        Return Encoder.GetString(bytes)
    End Function

    ''' <summary>
    ''' Decodes only the first NumBytes bytes, as needed when a buffer is larger than the data read
    ''' into it.
    ''' </summary>
    Public Function Fcn_ArrayBytesNumToString(ByVal bytes() As Byte, ByVal NumBytes As Integer, ByVal Modo As Integer) As String
        Dim s As String
        If Modo = 0 Then   '''' 0= ASCII
            s = Encoding.ASCII.GetString(bytes, 0, NumBytes)
        ElseIf Modo = 1 Then  '''' 1=DEFECTO MACHINE
            s = Encoding.Default.GetString(bytes, 0, NumBytes)
        ElseIf Modo = 2 Then      '''' 2=UNICODE
            s = Encoding.Unicode.GetString(bytes, 0, NumBytes)
        ElseIf Modo = 3 Then      '''' 3=UTF8
            s = Encoding.UTF8.GetString(bytes, 0, NumBytes)
        End If
        Return s
    End Function

    Public Function Fcn_StringToArrayBytes(ByVal Str As String, ByVal Modo As Integer) As Byte()
        Dim BA As Byte()
        If Modo = 0 Then   '''' 0= ASCII
            BA = Encoding.ASCII.GetBytes(Str)
        ElseIf Modo = 1 Then  '''' 1=DEFECTO MACHINE
            BA = Encoding.Default.GetBytes(Str)
        ElseIf Modo = 2 Then      '''' 2=UNICODE
            BA = Encoding.Unicode.GetBytes(Str)
        ElseIf Modo = 3 Then      '''' 3=UTF8
            BA = Encoding.UTF8.GetBytes(Str)
        End If
        Return BA
    End Function
    ''' <summary>
    ''' Overloads that take the Encoding directly instead of a Modo code.
    ''' </summary>
    Public Function Fcn_ArrayBytesToString(ByVal bytes() As Byte, ByVal Encodding As Encoding) As String
        Return Encodding.GetString(bytes)
    End Function
    Public Function Fcn_StringToArrayBytes(ByVal Str As String, ByVal Encodding As Encoding) As Byte()
        Return Encodding.GetBytes(Str)
    End Function

    ''' <summary>
    ''' With BufferLen, Offset1 and Offset2 all 0, this tests whole-array equality, and arrays of
    ''' different lengths fail at once. Otherwise it compares BufferLen bytes starting at each
    ''' offset. If BufferLen is 0 and either offset is not 0, the loop never runs and the result is
    ''' True.
    ''' </summary>
    Public Function Fcn_CompareByteArrays(ByVal Buffer1() As Byte, ByVal Offset1 As Integer, ByVal Buffer2() As Byte, ByVal Offset2 As Integer, ByVal BufferLen As Integer) As Boolean
        Dim Len1, Len2, i1, i2 As Integer

        i1 = 0
        i2 = 0
        Len1 = Buffer1.Length
        Len2 = Buffer2.Length
        If BufferLen = 0 And Offset1 = 0 And Offset2 = 0 And Len1 <> Len2 Then Return False
        If BufferLen = 0 And Offset1 = 0 And Offset2 = 0 Then BufferLen = Len1

        ' i2 starts one before Offset2 because it is incremented before each comparison.
        i2 = Offset2 - 1
        For i1 = Offset1 To BufferLen + Offset1 - 1
            i2 += 1
            ' If both arrays run out at the same step, the compared part counts as equal. For
            ' example, two 4-byte arrays compared from offset 2 with BufferLen 5 check indexes 2
            ' and 3, then hit this line at index 4.
            If i1 >= Len1 And i2 >= Len2 Then Return True
            If i1 >= Len1 Or i2 >= Len2 Then Return False
            ' GetValue returns boxed bytes, and the <> compares them by value.
            If Buffer1.GetValue(i1) <> Buffer2.GetValue(i2) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies bytes from Offset onward in one of two modes. With BufferLen 0 it copies to the end
    ''' of the buffer, or stops before the SeparadorLimite-th separator; separators seen before that
    ''' one are kept. For example, "a;b;c" with ';' and limit 2 gives "a;b", and limit 0 copies
    ''' everything. With BufferLen above 0 it copies at most BufferLen bytes. If nothing is copied,
    ''' Nothing is returned.
    ''' </summary>
    Public Function Fcn_ExtractByteArray(
    ByVal Buffer() As Byte, ByVal BufferLen As Integer, ByVal Offset As Integer,
    ByVal Separador As Char, ByVal SeparadorLimite As Integer) As Byte()

        Dim i1, IgS, NumSep As Integer
        Dim RetArray() As Byte
        Dim Salto1, Salto2 As Boolean

        Salto1 = False
        i1 = 0
        IgS = 0
        NumSep = 0

        ' CStr of a Char is always one character long, so the separator test always passes and the
        ' mode is chosen by BufferLen alone.
        If BufferLen = 0 And CStr(Separador) <> "" Then
            Salto1 = True
        End If

        For i1 = Offset To Buffer.Length - 1
            Salto2 = False
            If Salto1 Then
                ' AscW yields the UTF-16 code, so only separators with a code up to 255 can match
                ' a byte.
                If Buffer(i1) = AscW(Separador) Then
                    NumSep += 1
                    If SeparadorLimite > 0 And NumSep >= SeparadorLimite Then Exit For  '''' separador limite
                End If
                Salto2 = True
            Else
                If IgS + 1 > BufferLen Then Exit For
                Salto2 = True
            End If

            If Salto2 Then
                ' The result grows by one element per copied byte, which costs a reallocation for
                ' each byte.
                ReDim Preserve RetArray(IgS)
                RetArray(IgS) = Buffer(i1)
                IgS += 1
            End If
        Next

        Return RetArray
    End Function

    ''' <summary>
    ''' Splits CamposExtra on Separador and adds each field as a subitem, except fields whose
    ''' zero-based index appears as separator, index, separator in CamposExtraNoIns. With "|" as
    ''' separator, "a|b|c" and "|1|" add a and c. The return value counts all fields, skipped ones
    ''' included, so 3 here. An empty CamposExtra adds one empty subitem and returns 1.
    ''' </summary>
    Public Function Fcn_RecConcatLecListView(ByVal Idioma As Integer, ByVal Separador As Char, ByRef Item As System.Windows.Forms.ListViewItem, ByVal CamposExtra As String, ByVal CamposExtraNoIns As String) As Integer
        Dim Cad As String
        Dim CampoIns, Pos1, PseudoRet As Integer

        Cad = CamposExtra
        CampoIns = 0
        Do
            Pos1 = InStr(Cad, CStr(Separador))
            ' The lookup uses CampoIns before it is incremented, so the index tested is the
            ' current field's zero-based position.
            PseudoRet = InStr(CamposExtraNoIns, CStr(Separador) & CampoIns.ToString & CStr(Separador))
            If Pos1 > 0 Then
                CampoIns += 1
                If PseudoRet = 0 Then
                    Item.SubItems.Add(Cad.Substring(0, Pos1 - 1))
                End If
                Cad = Mid(Cad, Pos1 + 1)
            Else
                CampoIns += 1
                If PseudoRet = 0 Then
                    Item.SubItems.Add(Cad)
                End If
                Exit Do
            End If
        Loop
        Return CampoIns
    End Function

    ''' <summary>
    ''' Returns the field at zero-based index CampoRec, so "x;y;z" with index 1 gives "y". An index
    ''' past the last field, or a negative one, gives "".
    ''' </summary>
    Public Function Fcn_RecConcat(ByVal Idioma As Integer,
     ByVal Separador As Char, ByVal CamposExtra As String, ByVal CampoRec As Integer) As String

        Dim StrObtener, PseudoRet As String
        Dim Sep, CampoIns As Integer

        PseudoRet = CamposExtra
        Sep = 0
        Do
            CampoIns = InStr(PseudoRet, CStr(Separador))
            If CampoIns > 0 Then
                Sep += 1
                If Sep - 1 = CampoRec Then
                    StrObtener = PseudoRet.Substring(0, CampoIns - 1)
                    Exit Do
                End If
                PseudoRet = Mid(PseudoRet, CampoIns + 1)
            Else
                Sep += 1
                If Sep - 1 = CampoRec Then
                    StrObtener = PseudoRet
                Else
                    StrObtener = ""
                End If
                Exit Do
            End If
        Loop
        Return StrObtener

    End Function

    ''' <summary>
    ''' Splits CamposExtra into trimmed fields and returns how many were stored. A trailing
    ''' separator adds no empty last field: "a;b;" yields 2. A leading one does: ";a" yields "" and
    ''' "a".
    ''' </summary>
    Public Function Fcn_RecConcatLec(ByVal Idioma As Integer,
     ByVal Separador As Char, ByVal CamposExtra As String, ByRef ArrayArgumentos() As String) As Integer

        Dim StrObtener, PseudoRet As String
        Dim CampoIns, CountArray As Integer
        Dim Jump As Boolean

        Jump = False
        PseudoRet = CamposExtra
        StrObtener = ""
        CountArray = 0

        Do While Jump = False
            Try
                ' An empty remainder ends the loop. If CamposExtra is Nothing, this line throws,
                ' the catch exits, and 0 is returned.
                If PseudoRet.Length = 0 Then Exit Do
                CampoIns = InStr(PseudoRet, CStr(Separador))
                If CampoIns > 0 Then
                    If CampoIns = 1 Then
                        StrObtener = ""
                    Else
                        StrObtener = PseudoRet.Substring(0, CampoIns - 1).Trim
                    End If
                    PseudoRet = Mid(PseudoRet, CampoIns + 1)
                Else
                    StrObtener = PseudoRet
                    Jump = True
                End If
                If CampoIns > 0 Or StrObtener.Length > 0 Then
                    CountArray += 1
                    ' The upper bound is set to the count, so the array always holds one extra
                    ' element left as Nothing. Callers should rely on the returned count, not the
                    ' array length.
                    ReDim Preserve ArrayArgumentos(CountArray)
                    ArrayArgumentos(CountArray - 1) = StrObtener.Trim
                End If
            Catch ex As Exception
                Exit Do
            End Try
        Loop
        Return CountArray
    End Function

    ''' <summary>
    ''' Builds a separated record from subitems ColIni to ColFin, prefixed with the item's
    ''' ImageIndex when ColImageInc is 1.
    ''' </summary>
    Public Function Fcn_RecConcatGrbListView(ByVal Idioma As Integer, ByVal Separador As Char, ByVal listViewItem As System.Windows.Forms.ListViewItem, ByVal ColIni As Integer, ByVal ColFin As Integer, ByVal ColImageInc As Integer) As String

        Dim RetStr, StrObtener As String
        Dim i, ImageIndex As Integer

        RetStr = ""
        If ColImageInc = 1 Then
            ImageIndex = listViewItem.ImageIndex
            RetStr = ImageIndex.ToString
        End If

        For i = ColIni To ColFin
            ' A separator is added only after non-empty text. Empty leading fields therefore
            ' collapse: subitems "" and "b" with no image give "b", not "|b".
            If RetStr.Length > 0 Then
                RetStr = RetStr & CStr(Separador)
            End If
            StrObtener = ""
            Try
                StrObtener = listViewItem.SubItems(i).Text
            Catch
                If StrObtener.Length = 0 Then
                    StrObtener = "<null>"
                End If
            End Try
            RetStr = RetStr & StrObtener
        Next

        Return RetStr
    End Function
End Module
End Namespace
