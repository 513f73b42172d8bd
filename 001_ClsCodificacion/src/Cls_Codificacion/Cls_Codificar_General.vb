Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.IO.Compression

Namespace Cls_Codificacion
''' <summary>
''' Shared helpers that turn text or bytes into other byte forms and back: Base64 with an optional
''' text encoding, a byte-reordering scramble, in-memory and file GZip, a five-byte category header
''' framed by marker bytes, TripleDES string encryption and salted hashing. The Base64, scramble,
''' in-memory GZip and header-reading routines report failures through an EncodeStringByte value
''' instead of throwing. On failure ErrorFcn is True and ErrorMensaje holds the text, so callers
''' must check ErrorFcn before using Texto or Bytes.
''' </summary>
Public Class Cls_Codificar_General

#Region "Tipos de Datos"

    ''' <summary>
    ''' Encode and Codificar share 0, and Decode and Decodificar share 1, so either name of a pair
    ''' compares equal to the other.
    ''' </summary>
    Public Enum InfoAcc As Integer
        Encode = 0
        Decode = 1
        Codificar = 0 'Nombres que usa el programa (posiciones del combo)
        Decodificar = 1
    End Enum

    Public Enum InfoTipo As Integer
        Sin_Definir = 0
        Original = 1
        Comprimido = 2
        Encriptado = 3
        Codificado = 4
    End Enum


    ''' <summary>
    ''' Values 1 to 3 are the ones Fcn_InfoCodtoEncoding maps to a text encoding. SinCodificacion is
    ''' an alias of Sin_Definir (both 0), so once a 0 is stored, for example in the header byte
    ''' written by Fcn_CodificaCab, "not defined" and "no coding" cannot be told apart.
    ''' </summary>
    Public Enum InfoCod As Integer
        Sin_Definir = 0
        Lemon = 1
        Orange = 2
        Cherry = 3
        SinCodificacion = 0
    End Enum

    ''' <summary>
    ''' As with InfoCod, the "none" name equals Sin_Definir, so a stored 0 means either.
    ''' </summary>
    Public Enum InfoEnc As Integer
        Sin_Definir = 0
        Nectarine = 1
        SinEncriptar = 0
    End Enum

    ''' <summary>
    ''' SinCompresion and Sin_Definir are both 0.
    ''' </summary>
    Public Enum InfoCom As Integer
        Sin_Definir = 0
        Gzip = 1
        SinCompresion = 0
    End Enum

    ''' <summary>
    ''' SinOfuscar and Sin_Definir are both 0.
    ''' </summary>
    Public Enum InfoOfu As Integer
        Sin_Definir = 0
        Kumquat = 1
        SinOfuscar = 0
    End Enum

    ''' <summary>
    ''' These values are assigned to EncodeStringByte.ErrorCod, which is a String, so they are
    ''' stored as digit text such as "1" for Error_de_Programa. Every EncodeStringByte failure path
    ''' in this class uses Error_de_Programa.
    ''' </summary>
    Public Enum InfoError As Integer
        Correcto = 0
        Error_de_Programa = 1                           'ErrorFcn = True
        Error_de_Evento = 2                             'ErrorFcn = False
        Error_de_Valores_de_Entrada = 3                 'ErrorFcn = False
        Error_de_Valores_de_Encriptacion = 4            'ErrorFcn = True
        Error_de_Encriptacion = 5                       'ErrorFcn = True
    End Enum

    ''' <summary>
    ''' Several names share a value: TextoRtf, Formato, Binario and Carpeta are all 1, and Archivo
    ''' and Archivos are both 2. A stored InfoOrigen, which is also the first category byte of the
    ''' header, therefore cannot separate them.
    ''' </summary>
    Public Enum InfoOri As Integer
        Texto = 0
        TextoRtf = 1
        Archivo = 2
        Formato = 1 'Texto enriquecido (Rtf)
        Binario = 1
        Carpeta = 1
        Archivos = 2
    End Enum


    ''' <summary>
    ''' TextoRtf and Binario are both 1, so they cannot be told apart once stored.
    ''' </summary>
    Public Enum InfoDes As Integer
        Texto = 0
        TextoRtf = 1
        Binario = 1
    End Enum

    ''' <summary>
    ''' Holds one whole request and its results as it is passed around the program. Inside this
    ''' class only ErrorFcn, ErrorCod and ErrorMensaje are written, by Fcn_EncodeStringBytetoEncode.
    ''' The Info* fields are plain Integers, so they accept the enum values above without
    ''' conversion.
    ''' </summary>
    Public Structure Encode
        Public Idioma As Integer
        Public InfoAccion As Integer 'Accion a Realizar Encode / Decode
        Public InfoOrigen As Integer
        Public InfoDestino As Integer

        Public InfoCodificacion As Integer
        Public InfoEncriptado As Integer
        Public InfoCompresion As Integer
        Public InfoOfuscacion As Integer

        Public OrigenBytes() As Byte
        Public Origen As String

        Public Archivo_Destino As String 'Path del Archivo destino
        Public EncriptaPassword As String 'Texto del Password
        Public Encriptakey() As Byte
        Public EncriptaVector() As Byte

        'Configuraciones 
        Public Obj_Clean As Boolean
        Public Texto_DestinoObj As System.Windows.Forms.RichTextBox

        Public MensajesObj As System.Windows.Forms.RichTextBox
        Public ErrorMensajesObj As System.Windows.Forms.RichTextBox

        Public Prioridad As Integer 'Prioridad de Codificacion Encriptacion Compresion

        Public DestinoBytes() As Byte
        Public Destino As String

        Public FechaInicial As Date
        Public FechaFinal As Date

        Public OrigenLen As Long
        Public DestinoLen As Long

        Public Estadistica As String

        Public ErrorFcn As Boolean
        Public ErrorCod As Integer
        Public ErrorExcp As Exception
        Public ErrorMensaje As String

        Public Archivo_Origen As String 'Path del Archivo Origen 
        Public Archivos_Origen() As String
        ''' <summary>
        ''' Const members of a Structure belong to the type, not to each value: Archivos_Multiples
        ''' and Archivo_Ext are the same for every Encode and are read as Encode.Archivo_Ext.
        ''' </summary>
        Public Const Archivos_Multiples As Boolean = True
        Public Const Archivo_Ext As String = ".enc"
        Public PrioridadMarca As Integer 'Prioridad de Codificacion Encriptacion Compresion

    End Structure

    ''' <summary>
    ''' Input and output of the header routines. The caller fills CabeceraPrevio and
    ''' CabeceraPosterior, and for writing also the five Info* fields. Fcn_CodificaCab then fills
    ''' Cabecera, CabeceraLen and CabeceraValida. Fcn_CodificaCabCom fills those plus the Info*
    ''' fields from the bytes it reads. A read only succeeds when the markers given match the ones
    ''' used when writing.
    ''' </summary>
    Public Structure EncodeCab
        Public InfoOrigen As Integer
        Public InfoCodificacion As Integer
        Public InfoEncriptado As Integer
        Public InfoCompresion As Integer
        Public InfoOfuscacion As Integer

        ''' <summary>
        ''' Marker bytes placed before the five category bytes; Nothing or an empty array means
        ''' there is no leading marker.
        ''' </summary>
        Public CabeceraPrevio() As Byte 'Cabecera Previo al Contenido
        ''' <summary>
        ''' Marker bytes placed after the five category bytes; Nothing or an empty array means there
        ''' is no trailing marker.
        ''' </summary>
        Public CabeceraPosterior() As Byte 'Cabecera Posterior al Contenido
        Public Cabecera() As Byte
        Public CabeceraLen As Integer
        ''' <summary>
        ''' Set to False at the start of each header routine and to True only after a complete build
        ''' or a successful marker check, so a stale True never survives a failed call.
        ''' </summary>
        Public CabeceraValida As Boolean
    End Structure

    ''' <summary>
    ''' Result carrier for the byte/string transforms. Bytes and Texto hold the output: Texto is
    ''' Base64 after an encode-direction call and decoded text after a decode-direction call. The
    ''' Error* fields report failures. ErrorCod is a String here, unlike Encode.ErrorCod.
    ''' </summary>
    Public Structure EncodeStringByte
        Public Idioma As Integer
        Public Texto As String
        Public Bytes() As Byte
        Public ErrorFcn As Boolean
        Public ErrorCod As String
        Public ErrorExcp As Exception
        Public ErrorMensaje As String
        ''' <summary>
        ''' The only field Fcn_EncodeStringByteIni keeps when it resets the structure, so a control
        ''' assigned once survives resets of a reused value.
        ''' </summary>
        Public ErrorMensajesObj As System.Windows.Forms.RichTextBox
    End Structure

#End Region


#Region "Arreglos Codificadores"
    ''' <summary>
    ''' Ten parallel rows indexed by position. Rows 0 and 4 list the InfoCod values, and entry i of
    ''' every other row belongs to the value at position i of row 0, so index 2 of row 2 is the
    ''' label for Orange. Row 3 holds the longer descriptions.
    ''' </summary>
    Public Shared InfoCod_Array As System.Array() = {
        New Integer() {InfoCod.Sin_Definir, InfoCod.Lemon, InfoCod.Orange, InfoCod.Cherry},
        New String() {"", "", "", ""},
        New String() {"", "Base_64", "Modificado", "Base64_URL"},
         New String() {"", "Conviecte la información a una cadena de texto Base64", "Primero se realiza el Conviecte a texto Base64 y se le intercambia los
caracteres + y / con - y _ respectiavamente ", " es una variante de Base64 que utiliza caracteres seguros para URL,
evitando problemas con la codificación de porcentaje y la decodificación desde component"},
        New Integer() {InfoCod.Sin_Definir, InfoCod.Lemon, InfoCod.Orange, InfoCod.Cherry},
        New String() {"", "", "", ""},
        New String() {"", "", "", ""},
        New String() {"", "", "", ""},
        New String() {"", "", "", ""},
        New String() {"", "", "", ""}}

    ''' <summary>
    ''' Same ten-row layout as InfoCod_Array, for the InfoEnc values; index 1 of row 2 carries the
    ''' label for Nectarine.
    ''' </summary>
    Public Shared InfoEnc_Array As System.Array() = {
        New Integer() {InfoEnc.Sin_Definir, InfoEnc.Nectarine},
        New String() {"", ""},
        New String() {"", "AES 256-bit"},
        New String() {"", ""},
        New Integer() {InfoEnc.Sin_Definir, InfoEnc.Nectarine},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""}}

    ''' <summary>
    ''' Same ten-row layout as InfoCod_Array, for the InfoCom values; index 1 of row 2 carries the
    ''' label for Gzip.
    ''' </summary>
    Public Shared InfoCom_Array As System.Array() = {
        New Integer() {InfoCom.Sin_Definir, InfoCom.Gzip},
        New String() {"", ""},
        New String() {"", "Algoritmo Libre de Google"},
        New String() {"", ""},
        New Integer() {InfoCom.Sin_Definir, InfoCom.Gzip},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""}}

    ''' <summary>
    ''' Same ten-row layout as InfoCod_Array, for the InfoOfu values; index 1 of row 2 carries the
    ''' text for Kumquat.
    ''' </summary>
    Public Shared InfoOfu_Array As System.Array() = {
        New Integer() {InfoOfu.Sin_Definir, InfoOfu.Kumquat},
        New String() {"", ""},
        New String() {"", "Modelo Free ofuscacion se pueden ingresar Parametros "},
        New String() {"", ""},
        New Integer() {InfoOfu.Sin_Definir, InfoOfu.Kumquat},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""},
        New String() {"", ""}}

    ''' <summary>
    ''' Leading marker, written before the category bytes and expected at the very start of a
    ''' header; Fcn_CodificaCabCom compares it byte for byte with SequenceEqual.
    ''' </summary>
    Public Shared PRG_COD_CABECERAPREVIO() As Byte = {253, 254, 255}
    ''' <summary>
    ''' Trailing marker, expected right after the five category bytes; it holds the leading marker's
    ''' bytes in reverse order.
    ''' </summary>
    Public Shared PRG_COD_CABECERAPOSTERIOR() As Byte = {255, 254, 253}
    ''' <summary>
    ''' Number of category bytes between the markers. It must match the five bytes Fcn_CodificaCab
    ''' writes, because the reader uses it both to locate the trailing marker and to size the
    ''' header. With both three-byte markers a header is 3 + 5 + 3 = 11 bytes.
    ''' </summary>
    Public Shared PRG_COD_CABECERACONTENIDOLEN As Integer = 5
#End Region

    ''' <summary>
    ''' Encodes either a string or a byte array to Base64 into EncodeStringByte.Bytes and .Texto.
    ''' When both inputs are Nothing it returns without touching EncodeStringByte; when OrigenBytes
    ''' is set it wins over Origen. A Nothing Encodding means bytes are taken as they are and
    ''' strings are read with Encoding.Default. Fcn_DeCodifica reverses this when given the same
    ''' Encodding. Example: Origen "AB" with Encoding.Unicode gives bytes 41 00 42 00 and Texto
    ''' "QQBCAA==".
    ''' </summary>
    Public Shared Sub Fcn_Codifica(ByVal Idioma As Integer, ByVal Encodding As System.Text.Encoding, ByRef EncodeStringByte As EncodeStringByte, ByVal Origen As String, ByVal OrigenBytes() As Byte) 'Codificar un Archivo

        ' This local is a path switch, not an error flag. True means work from OrigenBytes; False,
        ' set when OrigenBytes is Nothing, means work from the Origen string. It is unrelated to
        ' EncodeStringByte.ErrorFcn.
        Dim ErrorFcn As Boolean = True

        If Origen Is Nothing And OrigenBytes Is Nothing Then
            Exit Sub
        Else
            If OrigenBytes Is Nothing Then
                ErrorFcn = False
            End If

            Try
                If ErrorFcn Then
                    Try
                        If Encodding Is Nothing Then
                            ' The ReDim allocation is immediately replaced by the assignment, so
                            ' Bytes ends up referring to the caller's own array (VB arrays are
                            ' reference types), and later changes through either name are visible
                            ' in both.
                            ReDim EncodeStringByte.Bytes(OrigenBytes.Length - 1)
                            EncodeStringByte.Bytes = OrigenBytes
                        Else
                            ' Encoding.Convert reads the input as Encoding.Default text and
                            ' re-encodes it in Encodding; with Encoding.UTF32, for example, each
                            ' ASCII character becomes four bytes.
                            Dim NewBytes() As Byte = System.Text.Encoding.Convert(System.Text.Encoding.Default, Encodding, OrigenBytes) 'Convetir la informacion a la Codificacion Definida
                            ReDim EncodeStringByte.Bytes(NewBytes.Length - 1)
                            EncodeStringByte.Bytes = NewBytes
                        End If
                    Catch ex As Exception
                        EncodeStringByte.ErrorFcn = True
                        EncodeStringByte.ErrorExcp = ex
                        EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                        EncodeStringByte.ErrorMensaje = "Error en la Funcion: No se pudo convertir la Matriz(bytes) a Codificación Definida(String), se encuentra con el siguiente Error:"
                        If Idioma = 1 Then
                            EncodeStringByte.ErrorMensaje = "Error at Function: Could not convert the Matrix (bytes) to the Encoding Defined (String), found the following Error:"
                        End If
                        Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                        Exit Sub
                    End Try
                Else
                    Try
                        If Encodding Is Nothing Then
                            Dim NewBytes() As Byte = System.Text.Encoding.Default.GetBytes(Origen) 'Convetir el Archivo a Bytes y Guardarlo en NewBytes
                            ReDim EncodeStringByte.Bytes(NewBytes.Length - 1)
                            EncodeStringByte.Bytes = NewBytes
                        Else
                            Dim NewBytes() As Byte = Encodding.GetBytes(Origen) 'Convetir el Archivo a Bytes y Guardarlo en NewBytes
                            ReDim EncodeStringByte.Bytes(NewBytes.Length - 1)
                            EncodeStringByte.Bytes = NewBytes
                        End If
                    Catch ex As Exception
                        EncodeStringByte.ErrorFcn = True
                        EncodeStringByte.ErrorExcp = ex
                        EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                        EncodeStringByte.ErrorMensaje = "Error en la Funcion: No se pudo Convertir la Cadena de Texto a una matriz(bytes), se encuentra con el siguiente Error:"
                        If Idioma = 1 Then
                            EncodeStringByte.ErrorMensaje = "Error at Function: Could not convert the String to a matrix (bytes), it is encountered with the following Error:"
                        End If
                        Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                        Exit Sub
                    End Try
                End If

                Try
                    ' Base64 grows the data by about a third, rounded up to whole groups of four
                    ' characters: 4 bytes become 8 characters including the padding.
                    EncodeStringByte.Texto = System.Convert.ToBase64String(EncodeStringByte.Bytes) 'La Informacion en su forma Bytes, Mando a la notacion Base64 y la Guarda en el Valor
                Catch ex As Exception
                    EncodeStringByte.ErrorFcn = True
                    EncodeStringByte.ErrorExcp = ex
                    EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                    EncodeStringByte.ErrorMensaje = "Error en la Funcion: No se pudo codificar la Matriz a su Equivalente Base64, se encuentra con el siguiente Error:"
                    If Idioma = 1 Then
                        EncodeStringByte.ErrorMensaje = "Error at Function: Failed to encode Matrix to its Base64 equivalent, found the following Error:"
                    End If
                    Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                    Exit Sub
                End Try

            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: Encoder de la Cadena a Base64 se genero los siguientes errores:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: Encocde of the String to Base64 the following errors were generated:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                Exit Sub
            End Try

        End If


    End Sub

    ''' <summary>
    ''' Reverses Fcn_Codifica. A string input is treated as Base64 and decoded; a byte input is
    ''' taken as already decoded and only goes through the encoding step. When Encodding is set, the
    ''' bytes are converted from it to Encoding.Default, and Texto is finally the Default decoding
    ''' of Bytes. Example: "QQBCAA==" with Encoding.Unicode gives 41 00 42 00, which converts to
    ''' Default bytes 41 42 and Texto "AB".
    ''' </summary>
    Public Shared Sub Fcn_DeCodifica(ByVal Idioma As Integer, ByVal Encodding As System.Text.Encoding, ByRef EncodeStringByte As EncodeStringByte, ByVal Origen As String, ByVal OrigenBytes() As Byte) 'DesCodificar un Archivo

        Dim ErrorFcn As Boolean = True

        If Origen Is Nothing And OrigenBytes Is Nothing Then
            Exit Sub
        Else
            If OrigenBytes Is Nothing Then
                ErrorFcn = False
            End If

            Try
                If ErrorFcn Then
                    ReDim EncodeStringByte.Bytes(OrigenBytes.Length - 1)
                    EncodeStringByte.Bytes = OrigenBytes
                Else
                    ' Texto first receives the Base64 input, so it is not empty if decoding fails;
                    ' on success it is overwritten with the decoded text further down.
                    EncodeStringByte.Texto = Origen
                    Try
                        ' FromBase64String only accepts the standard alphabet with + and /, so
                        ' text that uses - and _ in their place fails here and is reported by the
                        ' handler below.
                        Dim newBytes() As Byte = System.Convert.FromBase64String(Origen) 'Convetir la Cadena Base64 a Bytes y Guardarlo en NewBytes
                        ReDim EncodeStringByte.Bytes(newBytes.Length - 1)
                        EncodeStringByte.Bytes = newBytes
                    Catch ex As Exception
                        EncodeStringByte.ErrorFcn = True
                        EncodeStringByte.ErrorExcp = ex
                        EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                        EncodeStringByte.ErrorMensaje = "Error en la Funcion: No se pudo convertir la Cadena(Base64) a una Matriz(Bytes), se encuentra con el siguiente Error:"
                        If Idioma = 1 Then
                            EncodeStringByte.ErrorMensaje = "Error at Function: Could not convert String(Base64) to a Matrix(Bytes), it is encountered with the following Error:"
                        End If
                        Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                        Exit Sub
                    End Try
                End If

                Try
                    ' With no Encodding the bytes are left unchanged, and the Default decoding
                    ' below reads them directly.
                    If Encodding Is Nothing Then
                    Else
                        Dim newBytes() As Byte = System.Text.Encoding.Convert(Encodding, System.Text.Encoding.Default, EncodeStringByte.Bytes) 'Convetir la informacion a Default
                        ReDim EncodeStringByte.Bytes(newBytes.Length - 1)
                        EncodeStringByte.Bytes = newBytes
                    End If
                Catch ex As Exception
                    EncodeStringByte.ErrorFcn = True
                    EncodeStringByte.ErrorExcp = ex
                    EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                    EncodeStringByte.ErrorMensaje = "Error en la Funcion: No se pudo convertir la Matriz a Codificación Por Defecto(Default), se encuentra con el siguiente Error:"
                    If Idioma = 1 Then
                        EncodeStringByte.ErrorMensaje = "Error at Function: Couldn't convert the Matrix to Default Encoding, it is encountered with the following Error:"
                    End If
                    Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                    Exit Sub
                End Try

                If EncodeStringByte.Bytes IsNot Nothing Then
                    EncodeStringByte.Texto = System.Text.Encoding.Default.GetString(EncodeStringByte.Bytes)
                End If

            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: DesEncocde de Base64 a la Cadena se genero los siguientes errores:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: DesEncocde of Base64 to String produced the following errors:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                Exit Sub
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds the header bytes in EncodeCab.Cabecera: the optional leading marker, then one byte
    ''' each for InfoOrigen, InfoCodificacion, InfoEncriptado, InfoCompresion and InfoOfuscacion in
    ''' that fixed order, then the optional trailing marker. Fcn_CodificaCabCom reads the same order
    ''' back, so the two must change together. Errors go into the returned Opc_Funciones, not into
    ''' EncodeCab.
    ''' </summary>
    Public Shared Function Fcn_CodificaCab(ByVal Idioma As Integer, ByRef EncodeCab As EncodeCab) As Opc_Funciones

        Dim OpcFcn As New Opc_Funciones
        Fcn_OpcFcnInit(OpcFcn)

        ' Resetting these makes every write start at index 0, and leaves CabeceraValida False if
        ' any step below throws.
        EncodeCab.Cabecera = Nothing
        EncodeCab.CabeceraLen = 0
        EncodeCab.CabeceraValida = False

        Try

            'Se agrega una cabecera al Inicio
            If (EncodeCab.CabeceraPrevio IsNot Nothing) AndAlso (EncodeCab.CabeceraPrevio.Length > 0) Then
                ' Each growth step sizes the array to CabeceraLen + n + 1 elements (VB upper
                ' bounds are inclusive), which is one more than needed. The spare slot is
                ' overwritten by the next step and trimmed by the final ReDim Preserve to
                ' CabeceraLen - 1. With three-byte markers the array has 4 elements after the
                ' leading marker and 12 after the trailing one, and is trimmed to 11.
                ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen + EncodeCab.CabeceraPrevio.Length)
                Buffer.BlockCopy(EncodeCab.CabeceraPrevio, 0, EncodeCab.Cabecera, EncodeCab.CabeceraLen, EncodeCab.CabeceraPrevio.Length)
                EncodeCab.CabeceraLen += EncodeCab.CabeceraPrevio.Length
            End If
            '-------------------------
            'Copias la Categoria de Origen
            ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen + 1)
            ' Each category value goes through Mdl_Cadenas.Fcn_ConvertUint16toByte and is stored
            ' as a single byte, so the reader gets it back as a value from 0 to 255.
            EncodeCab.Cabecera(EncodeCab.CabeceraLen) = Mdl_Cadenas.Fcn_ConvertUint16toByte(EncodeCab.InfoOrigen)
            EncodeCab.CabeceraLen += 1

            'Copias la Categoria de Codificacion
            ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen + 1)
            EncodeCab.Cabecera(EncodeCab.CabeceraLen) = Mdl_Cadenas.Fcn_ConvertUint16toByte(EncodeCab.InfoCodificacion)
            EncodeCab.CabeceraLen += 1

            'Copias la Categoria de Encriptacion
            ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen + 1)
            EncodeCab.Cabecera(EncodeCab.CabeceraLen) = Mdl_Cadenas.Fcn_ConvertUint16toByte(EncodeCab.InfoEncriptado)
            EncodeCab.CabeceraLen += 1

            'Copias la Categoria de Compresion
            ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen + 1)
            EncodeCab.Cabecera(EncodeCab.CabeceraLen) = Mdl_Cadenas.Fcn_ConvertUint16toByte(EncodeCab.InfoCompresion)
            EncodeCab.CabeceraLen += 1

            'Copias la Categoria de Ofuscacion
            ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen + 1)
            EncodeCab.Cabecera(EncodeCab.CabeceraLen) = Mdl_Cadenas.Fcn_ConvertUint16toByte(EncodeCab.InfoOfuscacion)
            EncodeCab.CabeceraLen += 1

            'Se agrega una cabecera al final
            If (EncodeCab.CabeceraPosterior IsNot Nothing) AndAlso (EncodeCab.CabeceraPosterior.Length > 0) Then
                ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen + EncodeCab.CabeceraPosterior.Length)
                Buffer.BlockCopy(EncodeCab.CabeceraPosterior, 0, EncodeCab.Cabecera, EncodeCab.CabeceraLen, EncodeCab.CabeceraPosterior.Length)
                EncodeCab.CabeceraLen += EncodeCab.CabeceraPosterior.Length
            End If
            '-------------------------
            'Redime la longuitud representativa de la Caebecera la Parte Utilizada
            ReDim Preserve EncodeCab.Cabecera(EncodeCab.CabeceraLen - 1)

            ' Only reached after the trim. On an exception CabeceraValida stays False, and
            ' Cabecera may hold a partly built array.
            EncodeCab.CabeceraValida = True

            Return OpcFcn

        Catch ex As Exception

            OpcFcn.ErrorFcn = True
            OpcFcn.ErrorExcp = ex
            ' ErrorCod 1 matches InfoError.Error_de_Programa.
            OpcFcn.ErrorCod = 1

            OpcFcn.ErrorMensaje = "Error en la Funcion (Fcn_CodificaCab): Errores al Generar la cabecera de Encodificacion se genero los siguientes errores:"
            If Idioma = 1 Then
                OpcFcn.ErrorMensaje = "Error at Function (Fcn_CodificaCab): Errores al Generar la cabecera de Encodificacion se genero los siguientes errores:"
            End If

            Call Fcn_OpcFcnError(Idioma, OpcFcn, OpcFcn.ErrorMensaje, ex, False, True)

            Return OpcFcn

        End Try

    End Function

    ''' <summary>
    ''' Checks that Origen starts with a header in the layout Fcn_CodificaCab writes. If it does, it
    ''' copies the header into EncodeCab.Cabecera and reads the five category bytes; CabReadLen
    ''' returns the header length so the caller can skip it. A marker mismatch returns False without
    ''' touching EncodeStringByte. Input too short for the header throws inside the Try and returns
    ''' False with the error recorded. With both three-byte markers: leading marker at 0–2,
    ''' categories at 3–7, trailing marker at 8–10, CabReadLen 11.
    ''' </summary>
    Public Shared Function Fcn_CodificaCabCom(ByVal Idioma As Integer, ByRef EncodeStringByte As EncodeStringByte, ByVal Origen() As Byte, ByRef EncodeCab As EncodeCab, ByRef CabReadLen As Integer) As Boolean

        Try
            EncodeCab.CabeceraValida = False
            EncodeCab.Cabecera = Nothing
            EncodeCab.CabeceraLen = 0
            CabReadLen = 0

            If (EncodeCab.CabeceraPrevio IsNot Nothing) AndAlso (EncodeCab.CabeceraPrevio.Length > 0) Then
                ' CabReadLen first accumulates the marker lengths; the five category bytes are
                ' added only after both markers have matched.
                CabReadLen = EncodeCab.CabeceraPrevio.Length
                Dim Cabeceraprevio(0 To EncodeCab.CabeceraPrevio.Length - 1) As Byte
                Buffer.BlockCopy(Origen, 0, Cabeceraprevio, 0, EncodeCab.CabeceraPrevio.Length)
                If Not EncodeCab.CabeceraPrevio.SequenceEqual(Cabeceraprevio) Then
                    Return False
                End If
            End If

            If (EncodeCab.CabeceraPosterior IsNot Nothing) AndAlso (EncodeCab.CabeceraPosterior.Length > 0) Then
                CabReadLen += EncodeCab.CabeceraPosterior.Length

                Dim OrigenLen As Integer = 0
                If EncodeCab.CabeceraPrevio IsNot Nothing AndAlso EncodeCab.CabeceraPrevio.Length > 0 Then
                    OrigenLen = EncodeCab.CabeceraPrevio.Length
                End If
                ' The trailing marker is expected right after the leading marker and the
                ' PRG_COD_CABECERACONTENIDOLEN category bytes. Its offset is therefore 3 + 5 = 8
                ' with the three-byte leading marker, or 5 when there is no leading marker.
                OrigenLen += PRG_COD_CABECERACONTENIDOLEN

                Dim Cabeceraposterior(0 To EncodeCab.CabeceraPosterior.Length - 1) As Byte
                Buffer.BlockCopy(Origen, OrigenLen, Cabeceraposterior, 0, EncodeCab.CabeceraPosterior.Length)
                If Not EncodeCab.CabeceraPosterior.SequenceEqual(Cabeceraposterior) Then
                    Return False
                End If
            End If

            CabReadLen += PRG_COD_CABECERACONTENIDOLEN
            EncodeCab.CabeceraValida = True
            ' The header is copied out of Origen into a new array, so later changes to Origen do
            ' not alter EncodeCab.Cabecera.
            ReDim EncodeCab.Cabecera(0 To CabReadLen - 1)
            Buffer.BlockCopy(Origen, 0, EncodeCab.Cabecera, 0, CabReadLen)
            EncodeCab.CabeceraLen = CabReadLen


            Dim OrigenOffSet As Integer = 0
            If EncodeCab.CabeceraPrevio IsNot Nothing AndAlso EncodeCab.CabeceraPrevio.Length > 0 Then
                OrigenOffSet = EncodeCab.CabeceraPrevio.Length
            End If

            ' The category bytes follow the leading marker in the order Fcn_CodificaCab writes
            ' them; each byte widens to an Integer from 0 to 255.
            EncodeCab.InfoOrigen = Origen(OrigenOffSet)
            EncodeCab.InfoCodificacion = Origen(OrigenOffSet + 1)
            EncodeCab.InfoEncriptado = Origen(OrigenOffSet + 2)
            EncodeCab.InfoCompresion = Origen(OrigenOffSet + 3)
            EncodeCab.InfoOfuscacion = Origen(OrigenOffSet + 4)

            Return True

        Catch ex As Exception
            EncodeStringByte.ErrorFcn = True
            EncodeStringByte.ErrorExcp = ex
            EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
            EncodeStringByte.ErrorMensaje = "Error en la Funcion (Fcn_CodificaCabCom): Errors al Leer la Cabecera, se encuentra con Errores:"
            If Idioma = 1 Then
                EncodeStringByte.ErrorMensaje = "Error at Function (Fcn_CodificaCabCom): In Reading Header Error it is encountered:"
            End If
            Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, False, False)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Validates and reads the header through Fcn_CodificaCabCom, then replaces the caller's Origen
    ''' (passed ByRef) with only the bytes after the header. A 111-byte array with an 11-byte header
    ''' leaves a 100-byte Origen; an array that is exactly the header leaves an empty one. On
    ''' failure Origen is left as it was, and EncodeStringByte carries the error.
    ''' </summary>
    Public Shared Sub Fcn_CodificaCabLee(ByVal Idioma As Integer,
                                            ByRef EncodeStringByte As EncodeStringByte,
                                            ByRef Origen() As Byte,
                                            ByRef EncodeCab As EncodeCab)

        Dim NewBytes() As Byte
        Dim CabReadLen As Integer

        EncodeCab.Cabecera = Nothing
        EncodeCab.CabeceraLen = 0
        EncodeCab.CabeceraValida = False

        Try

            If Not Fcn_CodificaCabCom(Idioma, EncodeStringByte, Origen, EncodeCab, CabReadLen) Then
                ' A False result covers both a marker mismatch and a caught exception. Either way
                ' this replaces whatever message and exception Fcn_CodificaCabCom recorded with a
                ' generic header message and no exception object.
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = Nothing
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion (Fcn_CodificaCabCom): Errores al Leer la Cabecera, se encuentra con Errores:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at the Function (Fcn_CodificaCabCom): When Reading Header it is encountered with Errors:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, Nothing, False, False)
                Exit Sub
            End If

            Dim OrigenOffSet As Integer = 0
            If EncodeCab.CabeceraPrevio IsNot Nothing AndAlso EncodeCab.CabeceraPrevio.Length > 0 Then
                OrigenOffSet = EncodeCab.CabeceraPrevio.Length
            End If

            ' Bounds are inclusive, so 0 To Length - CabReadLen - 1 gives exactly Length -
            ' CabReadLen elements for the payload.
            ReDim NewBytes(0 To Origen.Length - CabReadLen - 1)
            Buffer.BlockCopy(Origen, CabReadLen, NewBytes, 0, Origen.Length - CabReadLen)
            Origen = NewBytes

        Catch ex As Exception
            EncodeStringByte.ErrorFcn = True
            EncodeStringByte.ErrorExcp = ex
            EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
            EncodeStringByte.ErrorMensaje = "Error en la Funcion (Fcn_CodificaCabLee): Errors al Extraer la Cabecera, se encuentra con Errores:"
            If Idioma = 1 Then
                EncodeStringByte.ErrorMensaje = "Error at Function (Fcn_CodificaCabLee): In Reading Header Error it is encountered:"
            End If
            Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, False, False)
            Exit Sub
        End Try

    End Sub

    Public Shared Function Fcn_OfuscaObfuscate(ByVal Idioma As Integer, ByVal Origen As String, ByVal OrigenBytes() As Byte) As EncodeStringByte

        Dim EncodeStringByte As EncodeStringByte

        Dim ErrorFcn As Boolean = True

        If Origen Is Nothing And OrigenBytes Is Nothing Then
            Return Nothing
        Else
            ' The value being reset is a freshly declared local, so no caller's ErrorMensajesObj
            ' is carried over; any error text stays in the returned ErrorMensaje.
            Call Fcn_EncodeStringByteIni(EncodeStringByte)

            If OrigenBytes Is Nothing Then
                ErrorFcn = False
            End If

            Dim NewBytes() As Byte
            Dim OrigenBytesLen As Integer
            Dim BytesNewOfuscar() As Byte
            Dim BytesNewOfuscarInd As Integer
            Dim BytesNewOfuscarIndAux As Integer

            Try
                If ErrorFcn Then
                    NewBytes = OrigenBytes
                Else
                    NewBytes = System.Text.Encoding.Unicode.GetBytes(Origen) 'Convetir el Archivo a Bytes y Guardarlo en NewBytes
                End If

                OrigenBytesLen = NewBytes.Length
                ReDim BytesNewOfuscar(OrigenBytesLen - 1)

                ' The first pass takes indices Len-1, Len-3 and so on while the index stays at or
                ' above 0. For five bytes b0..b4 it emits b4, b2, b0.
                BytesNewOfuscarIndAux = OrigenBytesLen
                While BytesNewOfuscarIndAux >= 1
                    BytesNewOfuscar(BytesNewOfuscarInd) = NewBytes(BytesNewOfuscarIndAux - 1)
                    BytesNewOfuscarInd += 1
                    BytesNewOfuscarIndAux = BytesNewOfuscarIndAux - 2
                End While

                ' The second pass starts one index lower and takes the other parity, continuing
                ' where the first pass stopped. Five bytes give b4 b2 b0 b3 b1 in total, and four
                ' bytes give b3 b1 b2 b0. An empty input skips both loops.
                BytesNewOfuscarIndAux = OrigenBytesLen - 1
                While BytesNewOfuscarIndAux >= 1
                    BytesNewOfuscar(BytesNewOfuscarInd) = NewBytes(BytesNewOfuscarIndAux - 1)
                    BytesNewOfuscarInd += 1
                    BytesNewOfuscarIndAux = BytesNewOfuscarIndAux - 2
                End While

                EncodeStringByte.Bytes = BytesNewOfuscar
                EncodeStringByte.Texto = System.Convert.ToBase64String(EncodeStringByte.Bytes)

            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: Errores al convertir Cadena(String) a matriz Bytes a Ofuscar y Desofuscar:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: Errors to convert String to Array Bytes to Obfuscate and Desofuscate:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
            Return EncodeStringByte
        End If

    End Function

    Public Shared Function Fcn_DesOfuscaObfuscate(ByVal Idioma As Integer, ByVal Origen As String, ByVal OrigenBytes() As Byte) As EncodeStringByte

        Dim EncodeStringByte As EncodeStringByte

        Dim ErrorFcn As Boolean = True

        If Origen Is Nothing And OrigenBytes Is Nothing Then
            Return Nothing
        Else
            Call Fcn_EncodeStringByteIni(EncodeStringByte)

            If OrigenBytes Is Nothing Then
                ErrorFcn = False
            End If

            Dim NewBytes() As Byte
            Dim BytesNewOfuscar() As Byte
            Dim BytesNewOfuscarInd As Integer
            Dim Impar As Integer
            Dim Par As Integer
            Dim BytesNewOfuscarIndAux As Integer

            Try
                If ErrorFcn Then
                    NewBytes = OrigenBytes
                Else
                    NewBytes = System.Convert.FromBase64String(Origen) 'Convetir la Cadena Base64 a Bytes y Guardarlo en NewBytes
                End If
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: Errores al convertir a matriz Bytes a Ofuscar y Desofuscar:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: Errors at convert to Array Bytes to Obfuscate and Desofuscate:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, False, False)
                Return EncodeStringByte
            End Try

            Try

                Dim OrigenBytesLen As Integer = NewBytes.Length
                ReDim BytesNewOfuscar(OrigenBytesLen - 1)

                ' Impar is 1 for odd lengths. Par is the number of bytes the scramble emitted in
                ' its second pass, so the scrambled array is a first block of Par + Impar bytes
                ' followed by a second block of Par bytes.
                Impar = OrigenBytesLen Mod 2
                Par = (OrigenBytesLen \ 2)

                ' Walking the first block from its end backwards rebuilds the original from b0
                ' upward, pairing each first-block byte with the second-block byte at the same
                ' position. For length 4, scrambled as b3 b1 b2 b0 with Par 2: Aux 2 writes
                ' New(3)=b0 then New(1)=b1, and Aux 1 writes New(2)=b2 then New(0)=b3.
                For BytesNewOfuscarIndAux = Par + Impar To 1 Step -1
                    If Impar = 0 Then
                        BytesNewOfuscar(BytesNewOfuscarInd) = NewBytes(BytesNewOfuscarIndAux + Par - 1)
                        BytesNewOfuscarInd += 1
                    End If
                    BytesNewOfuscar(BytesNewOfuscarInd) = NewBytes(BytesNewOfuscarIndAux - 1)
                    BytesNewOfuscarInd += 1

                    ' For odd lengths the order within each pair is reversed, and the last step
                    ' (Aux = 1) has no partner because the first block is one byte longer. For
                    ' length 5, scrambled as b4 b2 b0 b3 b1: Aux 3 writes b0 and b1, Aux 2 writes
                    ' b2 and b3, and Aux 1 writes b4 alone.
                    If (Impar = 1) And (BytesNewOfuscarIndAux <> 1) Then
                        BytesNewOfuscar(BytesNewOfuscarInd) = NewBytes(BytesNewOfuscarIndAux + Par - 1)
                        BytesNewOfuscarInd += 1
                    End If
                Next

                EncodeStringByte.Bytes = BytesNewOfuscar
                EncodeStringByte.Texto = System.Text.Encoding.Default.GetString(EncodeStringByte.Bytes)
                Return EncodeStringByte

            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: Errors al convertir Arreglo de bytes Ofuscar  a Desofuscado:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: Errors to convert String to Array Bytes to Obfuscate and Desofuscate:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try

            Return EncodeStringByte
        End If

    End Function

    ''' <summary>
    ''' GZip-compresses a string (as UTF-16 bytes) or a byte array in memory. The result is prefixed
    ''' with the uncompressed length as a four-byte Int32 from BitConverter, in the machine's byte
    ''' order. Bytes holds the prefix plus the GZip data, and Texto holds its Base64.
    ''' Fcn_DecompressString relies on that prefix to size its output, so the layout must change on
    ''' both sides together. Example: "AB" is four UTF-16 bytes, so on a little-endian machine the
    ''' prefix is 04 00 00 00.
    ''' </summary>
    Public Shared Function Fcn_CompressString(ByVal Idioma As Integer, ByVal Origen As String, ByVal OrigenBytes() As Byte) As EncodeStringByte

        Dim EncodeStringByte As EncodeStringByte

        Dim ErrorFcn As Boolean = True

        If Origen Is Nothing And OrigenBytes Is Nothing Then
            Return Nothing
        Else
            Call Fcn_EncodeStringByteIni(EncodeStringByte)

            If OrigenBytes Is Nothing Then
                ErrorFcn = False
            End If

            Dim NewBytes() As Byte
            Dim Stream As New MemoryStream()

            Try
                If ErrorFcn Then
                    NewBytes = OrigenBytes
                Else
                    NewBytes = System.Text.Encoding.Unicode.GetBytes(Origen) 'Convetir el Archivo a Bytes y Guardarlo en NewBytes
                End If

                ' leaveOpen True keeps the MemoryStream usable after the GZipStream is disposed.
                ' That disposal at End Using writes the final compressed block and the GZip
                ' trailer, so the stream must only be read afterwards.
                Using CompressionStream As New GZipStream(Stream, CompressionMode.Compress, True)
                    CompressionStream.Write(NewBytes, 0, NewBytes.Length)
                End Using
                ' Rewinding is required before Read; without it the read would start at the end
                ' and copy nothing.
                Stream.Position = 0

                Dim NewMS As MemoryStream = New MemoryStream()
                ' The array is sized to the whole compressed output; a MemoryStream Read returns
                ' everything that is left, up to the requested count, so one call fills it.
                Dim Buffer() As Byte = New Byte(Stream.Length - 1) {}
                Stream.Read(Buffer, 0, Buffer.Length)
                ' Bounds are inclusive, so Buffer.Length + 3 gives Buffer.Length + 4 elements:
                ' four for the length prefix at index 0, and the compressed bytes from index 4 on.
                Dim NewBytesNet(Buffer.Length + 3) As Byte
                Buffer.CopyTo(NewBytesNet, 4)
                BitConverter.GetBytes(NewBytes.Length).CopyTo(NewBytesNet, 0)
                EncodeStringByte.Bytes = NewBytesNet
                EncodeStringByte.Texto = System.Convert.ToBase64String(EncodeStringByte.Bytes)

            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: Error al Comprimir un Archivo:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: Error at Compress  File:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
            End Try
            Return EncodeStringByte
        End If

    End Function

    ''' <summary>
    ''' Reverses Fcn_CompressString. It reads the four-byte length prefix, decompresses the rest
    ''' into a buffer of exactly that size, and decodes the result as UTF-16 into Texto. A string
    ''' input must be the Base64 Texto of a compressed result. Input shorter than four bytes makes
    ''' BitConverter.ToInt32 throw, and the outer handler records that error.
    ''' </summary>
    Public Shared Function Fcn_DecompressString(ByVal Idioma As Integer, ByVal Origen As String, ByVal OrigenBytes() As Byte) As EncodeStringByte

        Dim EncodeStringByte As EncodeStringByte
        Dim ErrorFcn As Boolean = True

        If Origen Is Nothing And OrigenBytes Is Nothing Then
            Return Nothing
        Else
            Call Fcn_EncodeStringByteIni(EncodeStringByte)

            If OrigenBytes Is Nothing Then
                ErrorFcn = False
            End If

            Dim NewBytes() As Byte

            Try
                If ErrorFcn Then
                    NewBytes = OrigenBytes
                Else
                    NewBytes = System.Convert.FromBase64String(Origen) 'Convetir la Cadena Base64 a Bytes y Guardarlo en NewBytes
                End If
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: No se pudo Convetir El Archivo Base64 para Des-Comprimir:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: Could not convert Base64 File to Des-Compress:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, False, False)
                Return EncodeStringByte
            End Try

            Try
                Using MS As New MemoryStream()
                    ' The prefix is read in the machine's byte order, matching how
                    ' Fcn_CompressString wrote it on the same kind of machine.
                    Dim msgLength As Integer = BitConverter.ToInt32(NewBytes, 0)
                    ' Only the GZip data after the four-byte prefix goes into MS. The stream is
                    ' then rewound so the GZipStream reads it from the start.
                    MS.Write(NewBytes, 4, NewBytes.Length - 4)

                    ' The prefix decides the output size. A prefix of 0 gives an empty buffer. A
                    ' prefix larger than the real uncompressed size leaves the unfilled tail as
                    ' zero bytes.
                    Dim Buffer() As Byte = New Byte(msgLength - 1) {}
                    MS.Position = 0

                    Try
                        Using GZip As New GZipStream(MS, CompressionMode.Decompress)
                            'Una lectura puede devolver menos bytes: se lee hasta llenar el buffer
                            Dim Leidos As Integer = 0, Leido As Integer
                            ' The loop ends when the buffer is full or when Read returns 0 at the
                            ' end of the GZip data; decompressed bytes beyond the prefix length
                            ' are never read.
                            Do
                                Leido = GZip.Read(Buffer, Leidos, Buffer.Length - Leidos)
                                Leidos += Leido
                            Loop While Leido > 0 AndAlso Leidos < Buffer.Length
                        End Using
                    Catch ex As Exception
                        EncodeStringByte.ErrorFcn = True
                        EncodeStringByte.ErrorExcp = ex
                        EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                        EncodeStringByte.ErrorMensaje = "Error en la Funcion: No se pudo Convetir El Archivo Base64 para Des-Comprimir:"
                        If Idioma = 1 Then
                            EncodeStringByte.ErrorMensaje = "Error at Function: Could not convert Base64 File to Des-Compress:"
                        End If
                        Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, False, False)
                        Return EncodeStringByte
                    End Try

                    EncodeStringByte.Bytes = Buffer
                    ' Texto uses Encoding.Unicode, matching the encoding Fcn_CompressString used
                    ' for string inputs. For data that came in as a byte array, the text is only
                    ' meaningful if those bytes were UTF-16.
                    EncodeStringByte.Texto = System.Text.Encoding.Unicode.GetString(EncodeStringByte.Bytes, 0, EncodeStringByte.Bytes.Length)

                    Return EncodeStringByte
                End Using
            Catch ex As Exception
                EncodeStringByte.ErrorFcn = True
                EncodeStringByte.ErrorExcp = ex
                EncodeStringByte.ErrorCod = InfoError.Error_de_Programa
                EncodeStringByte.ErrorMensaje = "Error en la Funcion: Errores al Convertir Archivo a Cadena y Descomprimir:"
                If Idioma = 1 Then
                    EncodeStringByte.ErrorMensaje = "Error at Function: Errors when converting File to String and Decompressing:"
                End If
                Call Fcn_EncodeStringByteError(EncodeStringByte, EncodeStringByte.ErrorMensaje, ex, True, False)
                Return EncodeStringByte
            End Try
        End If

    End Function

    ''' <summary>
    ''' Dispatches on Modo. 1 compresses the file Origen into the file Destino. 2 decompresses a
    ''' single GZip file by calling Fcn_DecompressFileStream with its own Modo 1. Any other Modo
    ''' reaches the end without a Return and yields False, the Boolean default.
    ''' </summary>
    Public Shared Function Fcn_ComDecompressFileStream(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal Origen As String, ByVal Destino As String, Optional ByVal StatusLabel As System.Windows.Forms.Label = Nothing, Optional ByVal RichTextBox As System.Windows.Forms.RichTextBox = Nothing, Optional ByVal RichTextBoxEx As System.Windows.Forms.RichTextBox = Nothing) As Boolean
        ErrorMens = ""

        If Modo = 1 Then
            Return Fcn_CompressFileStream(Idioma, Modo, ModoVis, ErrorMens, Origen, Destino, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

        If Modo = 2 Then
            Return Fcn_DecompressFileStream(Idioma, 1, ModoVis, ErrorMens, Origen, Destino, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

    End Function

    ''' <summary>
    ''' GZip-compresses one file into destFile by copying streams. A missing source returns False
    ''' with ErrorMens set, and an existing destFile is deleted first. A source with the Hidden
    ''' attribute or the extension ".gz" is skipped without creating destFile, and the function
    ''' still returns True. Messages go through Fcn_Mensajes to the optional controls.
    ''' </summary>
    Public Shared Function Fcn_CompressFileStream(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal sourceFile As String, ByVal destFile As String, Optional ByVal StatusLabel As System.Windows.Forms.Label = Nothing, Optional ByVal RichTextBox As System.Windows.Forms.RichTextBox = Nothing, Optional ByVal RichTextBoxEx As System.Windows.Forms.RichTextBox = Nothing) As Boolean

        ErrorMens = ""

        If Not My.Computer.FileSystem.FileExists(sourceFile) Then
            Dim Valor1 As String
            Valor1 = "That file to Compress: " & sourceFile
            If Idioma = 1 Then
                Valor1 = "Que archivo para Comprimir: " & sourceFile
            End If
            ' The missing-source message is sent whatever ModoVis is, unlike the other messages in
            ' this function.
            Call Fcn_Mensajes(Valor1, "", 6, StatusLabel, RichTextBox, RichTextBoxEx)
            ErrorMens = Valor1
            Return False
        End If
        If My.Computer.FileSystem.FileExists(destFile) Then
            My.Computer.FileSystem.DeleteFile(destFile)
        End If

        Dim Valor As String
        Valor = "File Comprimido OK: " & destFile
        If Idioma = 1 Then
            Valor = "Archivo Comprimido OK: " & destFile
        End If

        If ModoVis = 1 Then
            Call Fcn_Mensajes("", "", 3, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

        Call FileHelper.Fcn_DatFileIni(Idioma, 1, ModoVis, ErrorMens, destFile, StatusLabel, RichTextBox, RichTextBoxEx)

        Try

            Dim fi As System.IO.FileInfo = New FileInfo(sourceFile)
            ' The source is opened before the Hidden/extension test, so a file that cannot be read
            ' fails here and lands in the Catch even when it would have been skipped.
            Using srcFile = fi.OpenRead
                'Buscar y verificar si el archivo contiene un Atributo Oculto
                If Not ((File.GetAttributes(fi.FullName) And FileAttributes.Hidden) = FileAttributes.Hidden) And fi.Extension <> ".gz" Then
                    Using destFile1 = File.Create(destFile)
                        ' Nesting order matters: the GZipStream is disposed first, so its trailer
                        ' is written into destFile1 before that file is closed.
                        Using compressStream = New GZipStream(destFile1, CompressionMode.Compress)
                            srcFile.CopyTo(compressStream)
                        End Using
                    End Using
                End If
            End Using

        Catch ex As Exception
            Dim Mensaje As String
            Mensaje = "Error in Fcn_CompressFile: Could not be compressed: " & sourceFile & " and storage in: " & destFile
            If Idioma = 1 Then
                Mensaje = "Error in Fcn_CompressFile: No se pudo comprimir: " & sourceFile & " y almacenarlo en: " & destFile
            End If
            ' ErrorMens receives the message plus the HResult and the full exception text even
            ' when ModoVis suppresses the display, so callers can still report the failure.
            ErrorMens = Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString
            If ModoVis = 1 Then
                Call Fcn_Mensajes(Mensaje, Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString, 6, StatusLabel, RichTextBox, RichTextBoxEx)
            End If

            Return False
        End Try

        Dim Valor2 As String
        Valor2 = "Archivo Comprimido OK: " & destFile
        If Idioma = 1 Then
            Valor2 = "Archivo Comprimido OK: " & destFile
        End If
        If ModoVis = 1 Then
            Call Fcn_Mensajes(Valor2, "", 6, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Modo 1 decompresses one GZip file into the file destFile. Modo 2 treats sourceFile as a Zip
    ''' archive and destFile as a folder, extracting every entry below it. ErrorMens is the failure
    ''' channel: the function returns False when it is non-empty at the end, even if most entries
    ''' were extracted.
    ''' </summary>
    Public Shared Function Fcn_DecompressFileStream(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal sourceFile As String, ByVal destFile As String, Optional ByVal StatusLabel As System.Windows.Forms.Label = Nothing, Optional ByVal RichTextBox As System.Windows.Forms.RichTextBox = Nothing, Optional ByVal RichTextBoxEx As System.Windows.Forms.RichTextBox = Nothing) As Boolean

        Dim NewFile As String = ""

        ErrorMens = ""

        If Not My.Computer.FileSystem.FileExists(sourceFile) Then
            Dim Valor1 As String
            Valor1 = "That file to Compress: " & sourceFile
            If Idioma = 1 Then
                Valor1 = "Que archivo para Comprimir: " & sourceFile
            End If
            Call Fcn_Mensajes(Valor1, "", 6, StatusLabel, RichTextBox, RichTextBoxEx)
            ErrorMens = Valor1
            Return False
        End If

        ' Only Modo 1 deletes destFile, because in Modo 2 it names the target folder.
        If (Modo = 1) And My.Computer.FileSystem.FileExists(destFile) Then
            My.Computer.FileSystem.DeleteFile(destFile)
        End If

        Call FileHelper.Fcn_DatFileIni(Idioma, 1, ModoVis, ErrorMens, destFile, StatusLabel, RichTextBox, RichTextBoxEx)

        Dim Valor As String
        Valor = "Decomporession ok: " & destFile
        If Idioma = 1 Then
            Valor = "Decomporession OK: " & destFile
        End If
        If ModoVis = 1 Then
            Call Fcn_Mensajes(Valor, "", 3, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

        Try
            If Modo = 1 Then 'Single GZip Modo
                'Descomprimir un archivo con formato GZip 
                Dim fi As System.IO.FileInfo = New FileInfo(sourceFile)
                Using srcFile = fi.OpenRead
                    Dim CurrentFileName = fi.FullName
                    Dim NewFileName = CurrentFileName.Remove(CurrentFileName.Length - fi.Extension.Length)
                    Using destFile1 = File.Create(destFile)
                        Using decompressedStream = New GZipStream(srcFile, CompressionMode.Decompress)
                            decompressedStream.CopyTo(destFile1)
                        End Using
                    End Using
                End Using
            End If
            If Modo = 2 Then ' Multiple Zip Modo
                'Descomprimir un archivo Comprimido en formato Zip que contiene todos los archivos encriptados y codificados
                'Descomprimiendo todos los archivos
                Using srcFile = ZipFile.OpenRead(sourceFile)
                    ' Entry names use "/" separators. Each one is joined to destFile, switched to
                    ' "\" and checked with Fcn_RutaDentroDe. With destFile "C:\out", entry
                    ' "a/b.txt" becomes "C:\out\a\b.txt", while "../x.txt" resolves to "C:\x.txt"
                    ' and is rejected through the thrown IOException.
                    For Each entry In srcFile.Entries
                        Try
                            NewFile = Path.Combine(destFile, entry.FullName).Replace("/", "\").Trim
                            If Not Fcn_RutaDentroDe(destFile, NewFile) Then
                                Throw New IOException(entry.FullName)
                            End If
                            ' A name ending in a separator is a folder entry and only creates the
                            ' directory. A file entry first creates its parent folders, since
                            ' ExtractToFile does not create them, and then overwrites any existing
                            ' file (True).
                            If NewFile.Substring(NewFile.Length - 1) = "\" Then
                                If Not Directory.Exists(NewFile) Then
                                    Directory.CreateDirectory(NewFile)
                                End If
                            Else
                                Directory.CreateDirectory(Path.GetDirectoryName(NewFile))
                                entry.ExtractToFile(NewFile, True)
                            End If
                        Catch ex As Exception
                            Dim Mensaje As String
                            ' Failures of single entries, rejected paths included, are caught here
                            ' so the loop moves on to the next entry. Each failure overwrites
                            ' ErrorMens, so only the text of the last one is kept.
                            Mensaje = "Error in the Function: Fcn_CompressFile: a problem appeared at the time of deleting a file to the destination: " & entry.FullName & " and storage in: " & destFile
                            If Idioma = 1 Then
                                Mensaje = "Error in the Function: Fcn_CompressFile: Aparecio un problema al momento de borrar un archivo en el destino: " & entry.FullName & " y almacenarlo en: " & destFile
                            End If
                            ErrorMens = Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString
                        End Try
                    Next
                End Using
            End If
        Catch ex As Exception
            Dim Mensaje As String
            Mensaje = "Error in the Function: Fcn_CompressFile: a problem appeared at the time of deleting a file to the destination: " & sourceFile & " and storage in: " & destFile
            If Idioma = 1 Then
                Mensaje = "Error in the Function: Fcn_CompressFile: Aparecio un problema al momento de borrar un archivo en el destino: " & sourceFile & " y almacenarlo en: " & destFile
            End If
            ErrorMens = Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString
            If ModoVis = 1 Then
                Call Fcn_Mensajes(Mensaje, Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString, 6, StatusLabel, RichTextBox, RichTextBoxEx)
            End If
            Return False
        End Try

        'Un archivo del Zip que no se pudo extraer deja su error en ErrorMens
        If ErrorMens <> "" Then Return False

        ' Reached only when no entry failed, that is, when ErrorMens is still empty.
        Valor = "Archivos Descomprimidos OK: " & destFile

        If Idioma = 1 Then
            Valor = "Archivos Descomprimidos OK: " & destFile
        End If

        If ModoVis = 1 Then
            Call Fcn_Mensajes(Valor, "", 6, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

        Return True


    End Function

    ''' <summary>
    ''' Returns True when Ruta resolves to a location inside Base. Both paths are made absolute with
    ''' Path.GetFullPath, which also resolves ".." segments, and an empty Base means the current
    ''' directory. The comparison is ordinal and ignores case.
    ''' </summary>
    Private Shared Function Fcn_RutaDentroDe(ByVal Base As String, ByVal Ruta As String) As Boolean
        Dim BaseCompleta As String = Path.GetFullPath(If(String.IsNullOrEmpty(Base), ".", Base))
        ' The trailing separator keeps a sibling with the same prefix from passing: with Base
        ' "C:\out", "C:\output\f.txt" starts with "C:\out" but not with "C:\out\".
        If Not BaseCompleta.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            BaseCompleta &= Path.DirectorySeparatorChar
        End If
        Dim RutaCompleta As String = Path.GetFullPath(Ruta)
        Return RutaCompleta.StartsWith(BaseCompleta, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Same dispatch as Fcn_ComDecompressFileStream, but to the buffered Fcn_CompressFile and
    ''' Fcn_DecompressFile, with Modo passed through unchanged; any other value returns False.
    ''' </summary>
    Public Shared Function Fcn_ComDecompressFile(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal Origen As String, ByVal Destino As String, Optional ByVal StatusLabel As System.Windows.Forms.Label = Nothing, Optional ByVal RichTextBox As System.Windows.Forms.RichTextBox = Nothing, Optional ByVal RichTextBoxEx As System.Windows.Forms.RichTextBox = Nothing) As Boolean
        ErrorMens = ""

        If Modo = 1 Then
            Return Fcn_CompressFile(Idioma, Modo, ModoVis, ErrorMens, Origen, Destino, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

        If Modo = 2 Then
            Return Fcn_DecompressFile(Idioma, Modo, ModoVis, ErrorMens, Origen, Destino, StatusLabel, RichTextBox, RichTextBoxEx)
        End If

    End Function

    ''' <summary>
    ''' Compresses sourceFile into destFile with GZip using a read loop. A missing source returns
    ''' False without any message or ErrorMens text. The three streams are opened outside the Try,
    ''' so an error opening either file reaches the caller as an exception rather than a False
    ''' result.
    ''' </summary>
    Public Shared Function Fcn_CompressFile(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal sourceFile As String, ByVal destFile As String, Optional ByVal StatusLabel As System.Windows.Forms.Label = Nothing, Optional ByVal RichTextBox As System.Windows.Forms.RichTextBox = Nothing, Optional ByVal RichTextBoxEx As System.Windows.Forms.RichTextBox = Nothing) As Boolean
        Dim NewFile As String = ""

        ErrorMens = ""

        If Not My.Computer.FileSystem.FileExists(sourceFile) Then
            Dim Valor1 As String
            Valor1 = "That file to Compress: " & sourceFile
            If Idioma = 1 Then
                Valor1 = "Que archivo para Comprimir: " & sourceFile
            End If
            Return False
        End If

        If My.Computer.FileSystem.FileExists(destFile) Then
            My.Computer.FileSystem.DeleteFile(destFile)
        End If

        Dim Valor As String
        Valor = "File Comprimido OK: " & destFile
        If Idioma = 1 Then
            Valor = "Archivo Comprimido OK: " & destFile
        End If

        ' Unlike in Fcn_CompressFileStream, these messages are sent whatever ModoVis is.
        Call Fcn_Mensajes(Valor, "", 6, StatusLabel, RichTextBox, RichTextBoxEx)

        Valor = "Archivo_Comprimido_OK: " & destFile
        If Idioma = 1 Then
            Valor = "Archivo_Comprimido_OK: " & destFile
        End If
        Call Fcn_Mensajes(Valor, "", 3, StatusLabel, RichTextBox, RichTextBoxEx)

        Dim Valor_Compresion As String
        Valor_Compresion = "Compresion"
        If Idioma = 1 Then
            Valor_Compresion = "Compresión"
        End If

        ' FileShare.Read lets other readers open either file while the streams are in use.
        Dim stream As New System.IO.FileStream(sourceFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Dim compressed = New System.IO.FileStream(destFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Read)
        Dim GZIP = New System.IO.Compression.GZipStream(compressed, IO.Compression.CompressionMode.Compress)

        Try
            Dim bufferSize As Int32
            ' Dim buffer(10000) holds 10001 bytes. Each Read returns up to that many, and 0 only
            ' at the end of the file, which ends the loop. A 25000-byte file takes three reads:
            ' 10001, 10001 and 4998 bytes.
            Dim buffer(10000) As Byte
            bufferSize = stream.Read(buffer, 0, buffer.Length)
            Do While (bufferSize <> 0)
                GZIP.Write(buffer, 0, bufferSize)
                bufferSize = stream.Read(buffer, 0, buffer.Length)
            Loop
        Catch ex As Exception
            Dim Mensaje As String
            Mensaje = "Error in Fcn_CompressFile: Could not be compressed: " & sourceFile & " and storage in: " & destFile
            If Idioma = 1 Then
                Mensaje = "Error in the Function: Fcn_CompressFile: No se pudo Comprimir: " & sourceFile & " y almacenarlo en: " & destFile
            End If
            ErrorMens = Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString
            If ModoVis = 1 Then
                Call Fcn_Mensajes(Mensaje, Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString, 6, StatusLabel, RichTextBox, RichTextBoxEx)
            End If
            ' On failure all three streams are closed before returning False; the partly written
            ' destFile stays on disk.
            GZIP.Close()
            compressed.Close()
            stream.Close()
            If ModoVis = 1 Then
                Call Fcn_Mensajes(Valor_Compresion, "", 3, StatusLabel, RichTextBox, RichTextBoxEx)
            End If
            Return False
        End Try

        ' GZIP must be closed before compressed so its remaining data and the GZip trailer reach
        ' the file.
        GZIP.Close()
        compressed.Close()
        stream.Close()

        Call Fcn_Mensajes(Valor_Compresion, "", 3, StatusLabel, RichTextBox, RichTextBoxEx)

        Return True

    End Function

    ''' <summary>
    ''' Decompresses the GZip file sourceFile into destFile with a read loop. After a successful run
    ''' the source is copied to sourceFile &amp; "Mdl_CodGz.tmp", overwriting any earlier copy, and
    ''' then deleted; "data.gz" thus ends up as "data.gzMdl_CodGz.tmp". A missing source returns
    ''' False without a message.
    ''' </summary>
    Public Shared Function Fcn_DecompressFile(ByVal Idioma As Integer, ByVal Modo As Integer, ByVal ModoVis As Integer, ByRef ErrorMens As String, ByVal sourceFile As String, ByVal destFile As String, Optional ByVal StatusLabel As System.Windows.Forms.Label = Nothing, Optional ByVal RichTextBox As System.Windows.Forms.RichTextBox = Nothing, Optional ByVal RichTextBoxEx As System.Windows.Forms.RichTextBox = Nothing) As Boolean
        Dim NewFile As String = ""

        ErrorMens = ""

        If Not My.Computer.FileSystem.FileExists(sourceFile) Then
            Dim Valor1 As String
            Valor1 = "That file to Compress: " & sourceFile
            If Idioma = 1 Then
                Valor1 = "Que archivo para Comprimir: " & sourceFile
            End If
            Return False
        Else
            If My.Computer.FileSystem.FileExists(destFile) Then
                My.Computer.FileSystem.DeleteFile(destFile)
            End If
        End If

        Dim Valor As String
        Valor = "Decomporession ok: " & destFile
        If Idioma = 1 Then
            Valor = "Decomporession OK: " & destFile
        End If

        ' As in Fcn_CompressFile, these messages are sent regardless of ModoVis.
        Call Fcn_Mensajes(Valor, "", 6, StatusLabel, RichTextBox, RichTextBoxEx)

        Valor = "Archivo_Comprimido_OK: " & destFile
        If Idioma = 1 Then
            Valor = "Archivo_Comprimido_OK: " & destFile
        End If
        Call Fcn_Mensajes(Valor, "", 3, StatusLabel, RichTextBox, RichTextBoxEx)

        Dim Valor_DesComprimir As String
        Valor_DesComprimir = "Compresion"
        If Idioma = 1 Then
            Valor_DesComprimir = "Compresión"
        End If

        Dim DeCompressed As New System.IO.FileStream(destFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Read)
        Dim compressed = New System.IO.FileStream(sourceFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Dim GZIP = New System.IO.Compression.GZipStream(compressed, IO.Compression.CompressionMode.Decompress)
        Dim bufferSize As Int32
        Dim buffer(10000) As Byte
        Try
            ' GZipStream.Read returns 0 only at the end of the compressed data, so the loop writes
            ' every decompressed chunk of up to 10001 bytes.
            bufferSize = GZIP.Read(buffer, 0, buffer.Length)
            Do While (bufferSize <> 0)
                DeCompressed.Write(buffer, 0, bufferSize)
                bufferSize = GZIP.Read(buffer, 0, buffer.Length)
            Loop
        Catch ex As Exception
            Dim Mensaje As String
            Mensaje = "Error in the Function: Fcn_CompressFile: a problem appeared at the time of deleting a file to the destination: " & sourceFile & " and storage in: " & destFile
            If Idioma = 1 Then
                Mensaje = "Error in the Function: Fcn_CompressFile: Aparecio un problema al momento de borrar un archivo en el destino: " & sourceFile & " y almacenarlo en: " & destFile
            End If
            ErrorMens = (Mensaje) & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString
            If ModoVis = 1 Then
                Call Fcn_Mensajes(Mensaje, Mensaje & " HResult: " & CStr(ex.HResult) & " >> " & ex.ToString, 6, StatusLabel, RichTextBox, RichTextBoxEx)
            End If
            GZIP.Close()
            DeCompressed.Close()
            compressed.Close()
            If ModoVis = 1 Then
                Call Fcn_Mensajes(Valor_DesComprimir, "", 3, StatusLabel, RichTextBox, RichTextBoxEx)
            End If
            Return False
        End Try

        GZIP.Close()
        DeCompressed.Close()
        compressed.Close()

        ' The copy runs before the delete, so the compressed data always exists in at least one of
        ' the two files.
        System.IO.File.Copy(sourceFile, sourceFile & "Mdl_CodGz.tmp", True)
        If My.Computer.FileSystem.FileExists(sourceFile) Then
            My.Computer.FileSystem.DeleteFile(sourceFile)
        End If

        Call Fcn_Mensajes(Valor_DesComprimir, "", 3, StatusLabel, RichTextBox, RichTextBoxEx)
        Return True

    End Function


    ''' <summary>
    ''' Interactive round trip: asks for text with InputBox, shows its Fcn_EncriptarSt form, then
    ''' shows the result of decrypting that form. Both calls use the same ProviderSt key and IV, so
    ''' the decrypted text matches the input.
    ''' </summary>
    Public Shared Sub Fcn_EncriptarStTest()
        Dim Valor As String = ""
        Dim ValorDes As String = ""

        Valor = Fcn_EncriptarSt(InputBox("Ingresar la cadena a Encriptar.", "", "", -1, -1))
        MsgBox("Valor Encriptado:" & Valor)
        ValorDes = Fcn_DesencriptarSt(Valor)
        MsgBox("Valor Desencriptado:" & ValorDes)
    End Sub


    'Clave y vector de Fcn_EncriptarSt y Fcn_DesencriptarSt, los mismos durante toda la ejecucion
    Private Shared ProviderSt As New TripleDESCryptoServiceProvider

    ''' <summary>
    ''' Encrypts the UTF-16 bytes of plaintext with the shared ProviderSt and returns Base64. A
    ''' TripleDESCryptoServiceProvider generates a random key and IV for its instance, so results
    ''' only decrypt within the same process run. With the default PKCS7 padding the ciphertext is
    ''' padded to the next multiple of 8 bytes, adding a whole block when the input already fits.
    ''' "AB" (4 bytes) becomes 8 bytes, or 12 Base64 characters; "ABCD" (8 bytes) becomes 16 bytes.
    ''' </summary>
    Public Shared Function Fcn_EncriptarSt(ByVal plaintext As String) As String 'Encripta una cadena devuelve una cadena
        Dim stream = New MemoryStream
        Dim provider As TripleDESCryptoServiceProvider = ProviderSt
        Dim bytes = UnicodeEncoding.Unicode.GetBytes(plaintext)
        Dim cryptstream As New CryptoStream(stream, provider.CreateEncryptor, CryptoStreamMode.Write)
        cryptstream.Write(bytes, 0, bytes.Length)
        ' FlushFinalBlock writes the padded last block; without it the final block would stay
        ' inside the CryptoStream and the output would be short.
        cryptstream.FlushFinalBlock()
        Return Convert.ToBase64String(stream.ToArray)
    End Function

    ''' <summary>
    ''' Decrypts a Base64 string produced by Fcn_EncriptarSt, using the same ProviderSt, and decodes
    ''' the plaintext as UTF-16. Nothing is caught here. Invalid Base64 throws FormatException.
    ''' Ciphertext from another key or damaged ciphertext usually throws CryptographicException when
    ''' FlushFinalBlock checks the padding.
    ''' </summary>
    Public Shared Function Fcn_DesencriptarSt(ByVal encryptedtext As String) As String 'desencripta una cadena y devuelve una cadena
        Dim stream = New MemoryStream
        Dim provider As TripleDESCryptoServiceProvider = ProviderSt
        Dim bytes = Convert.FromBase64String(encryptedtext)
        Dim cryptstream As New CryptoStream(stream, provider.CreateDecryptor, CryptoStreamMode.Write)
        cryptstream.Write(bytes, 0, bytes.Length)
        ' FlushFinalBlock decrypts the last block and strips its padding, so the returned text has
        ' its original length.
        cryptstream.FlushFinalBlock()
        Return UnicodeEncoding.Unicode.GetString(stream.ToArray)
    End Function

    ''' <summary>
    ''' Hashes the UTF-8 bytes of plainText followed by a salt, and returns Base64 of the hash bytes
    ''' followed by the salt, so the salt travels with the value and Fcn_HashVerify can recover it.
    ''' The algorithm name is matched case-insensitively against SHA1, SHA256, SHA384 and SHA512;
    ''' Nothing or any other name selects MD5. With a given salt the result is repeatable; with
    ''' Nothing, a new random salt makes every call differ.
    ''' </summary>
    Public Shared Function Fcn_Hash(ByVal plainText As String,
                            ByVal hashAlgorithm As String,
                            ByVal saltBytes As Byte()) As String

        ' Si no se proveyó salt, la generamos random
        If saltBytes Is Nothing Then

            ' Definimos el mínimo y máximo del tamaño de Salt
            Dim minSaltSize As Integer
            Dim maxSaltSize As Integer

            minSaltSize = 4
            maxSaltSize = 8

            ' Generamos el salt size aleatoriamente
            Dim random As New Random()
            ' Random.Next excludes its upper bound, so the salt is 4 to 7 bytes long, never 8.
            Dim saltSize As Integer = random.Next(minSaltSize, maxSaltSize)

            ' Asignamos buffer
            saltBytes = New Byte(saltSize - 1) {}

            ' Llenamos el buffer con <saltSize> bytes random 
            Dim rng As New RNGCryptoServiceProvider()
            ' GetNonZeroBytes fills the salt from the cryptographic generator with values from 1
            ' to 255.
            rng.GetNonZeroBytes(saltBytes)

        End If

        ' Cargamos el texto original (sin salt) en binario
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)

        ' Le añadimos el salt al texto original en bytes.
        Dim plainTextWithSaltBytes() As Byte = New Byte(plainTextBytes.Length + _
                                                saltBytes.Length - 1) {}

        ' The combined buffer holds the text bytes first and the salt after them. Fcn_HashVerify
        ' reproduces this order by calling this function with the recovered salt.
        For i As Integer = 0 To plainTextBytes.Length - 1
            plainTextWithSaltBytes(i) = plainTextBytes(i)
        Next

        For i As Integer = 0 To saltBytes.Length - 1
            plainTextWithSaltBytes(plainTextBytes.Length + i) = saltBytes(i)
        Next

        ' A Nothing name becomes "", so ToUpper cannot fail and Case Else selects MD5.
        If hashAlgorithm Is Nothing Then
            hashAlgorithm = ""
        End If
        Dim hash As HashAlgorithm

        ' Instanciamos el hash correcto.
        Select Case hashAlgorithm.ToUpper()

            Case "SHA1"

                hash = New SHA1Managed()
            Case "SHA256"
                hash = New SHA256Managed()


            Case "SHA384"
                hash = New SHA384Managed()


            Case "SHA512"
                hash = New SHA512Managed()

            Case Else

                hash = New MD5CryptoServiceProvider()


        End Select

        ' Computamos el texto con el salt incluido.
        Dim hashBytes As Byte() = hash.ComputeHash(plainTextWithSaltBytes)

        ' Generamos un nuevo buffer para guardar ambos hash + salt bytes
        Dim hashWithSaltBytes() As Byte = New Byte(hashBytes.Length + _
                                        saltBytes.Length - 1) {}
        'hash y salt hacen un solo paquete
        For i As Integer = 0 To hashBytes.Length - 1
            ' Output layout is the hash bytes first and the salt last. For SHA256 with a 5-byte
            ' salt that is 32 + 5 = 37 bytes, which Base64 turns into 52 characters.
            hashWithSaltBytes(i) = hashBytes(i)
        Next

        For i As Integer = 0 To saltBytes.Length - 1
            hashWithSaltBytes(hashBytes.Length + i) = saltBytes(i)
        Next


        ' Convertimos a string los bytes del Hash 
        Dim hashValue As String = Convert.ToBase64String(hashWithSaltBytes)

        ' Devolvemos el Hash para guardar
        Return hashValue
    End Function

    ''' <summary>
    ''' Recovers the salt from a stored Fcn_Hash value, hashes plainText again with that salt, and
    ''' returns True when both Base64 strings are equal. The algorithm name must be the one used to
    ''' create the value, because it decides where the hash ends and the salt begins.
    ''' </summary>
    Public Shared Function Fcn_HashVerify(ByVal plainText As String,
                                      ByVal hashAlgorithm As String,
                                      ByVal hashValue As String) As Boolean

        ' A hashValue that is not valid Base64 throws FormatException here, and the function does
        ' not catch it.
        Dim hashWithSaltBytes As Byte() = Convert.FromBase64String(hashValue)

        ' En esta variable obtendremos la longitud del hash
        ' en HashWithSalt
        Dim hashSizeInBits As Integer
        Dim hashSizeInBytes As Integer

        ' Determinamos el tamaño del hash según el algoritmo

        If hashAlgorithm Is Nothing Then
            ' A Nothing name becomes "" and falls into Case Else, matching the MD5 fallback in
            ' Fcn_Hash.
            hashAlgorithm = ""
        End If
        Select Case hashAlgorithm.ToUpper()

            Case "SHA1"

                hashSizeInBits = 160
            Case "SHA256"
                hashSizeInBits = 256
            Case "SHA384"

                hashSizeInBits = 384
            Case "SHA512"
                hashSizeInBits = 512
            Case Else
                ' Case Else gives 128 bits, the MD5 size, mirroring the fallback in Fcn_Hash so
                ' that an unknown name still splits the value at the right place.
                hashSizeInBits = 128
        End Select
        ' Convertimos la variable de bits a bytes
        hashSizeInBytes = hashSizeInBits / 8

        ' Verificamos que tenga un tamaño válido

        If (hashWithSaltBytes.Length < hashSizeInBytes) Then
            ' A value shorter than the hash cannot contain it. A value of exactly the hash length
            ' yields an empty salt, which Fcn_Hash receives as a non-Nothing empty array and so
            ' adds no random salt.
            Return False
        End If

        ' Asignación del salt
        Dim saltBytes() As Byte = New Byte(hashWithSaltBytes.Length - _
                                           hashSizeInBytes - 1) {}

        ' The salt is everything after the hash: a 26-byte SHA1 value gives 20 hash bytes and a
        ' 6-byte salt starting at index 20.
        For i As Integer = 0 To saltBytes.Length - 1
            saltBytes(i) = hashWithSaltBytes(hashSizeInBytes + i)
        Next

        ' Una vez obtenido el salt debemos calcular el hash nuevamente. 
        Dim expectedHashString As String = _
                Fcn_Hash(plainText, hashAlgorithm, saltBytes)

        ' Devolvemos el resultado de la comparación entre Hash 
        ' original y el que calculamos para este texto.
        Return (hashValue = expectedHashString)
    End Function

    ''' <summary>
    ''' Console demonstration. It hashes one text under several algorithm names with fresh random
    ''' salts and prints the values. It then verifies each value against the same text (expected
    ''' True) and a second text (expected False), always with the algorithm name that produced that
    ''' value.
    ''' </summary>
    Public Shared Sub Fcn_HashMain()

        ' El texto que queremos Hashear 
        Dim originalPassword As String = ("My password")
        Dim originalPassword2 As String = ("<PASSWORD_2>")

        ' Obtenemos los hashes para todos los algoritmos 
        Dim hashSHA1 As String = Fcn_Hash(originalPassword, "SHA384", Nothing)
        Dim hashMD5 As String = Fcn_Hash(originalPassword, "SHA1", Nothing)
        Dim hashSHA256 As String = Fcn_Hash(originalPassword, "SHA256", Nothing)
        Dim hashSHA384 As String = Fcn_Hash(originalPassword, "SHA384", Nothing)
        Dim hashSHA512 As String = Fcn_Hash(originalPassword, "SHA512", Nothing)


        ' Mostramos los Hashes generados 
        Console.WriteLine("Hashes:")
        Console.WriteLine("")
        Console.WriteLine("MD5:     {0}", hashSHA1)
        Console.WriteLine("SHA1:    {0}", hashMD5)
        Console.WriteLine("SHA256:  {0}", hashSHA256)
        Console.WriteLine("SHA384:  {0}", hashSHA384)
        Console.WriteLine("SHA512:  {0}", hashSHA512)
        Console.WriteLine("")

        Console.WriteLine("Verificación")
        Console.WriteLine("")

        ' Verificamos que el password original genere los mismos Hash
        Console.WriteLine("SHA1-password: {0}", _
                        Fcn_HashVerify(originalPassword, _
                                    "SHA384", _
                                    hashSHA1).ToString())


        Console.WriteLine("SHA1-password2: {0}", _
                        Fcn_HashVerify(originalPassword2, _
                                    "SHA384", _
                                    hashSHA1).ToString())


        Console.WriteLine("MD5-password: {0}", _
                        Fcn_HashVerify(originalPassword, _
                                    "SHA1", _
                                    hashMD5).ToString())

        Console.WriteLine("MD5-password2: {0}", _
                        Fcn_HashVerify(originalPassword2, _
                                    "SHA1", _
                                    hashMD5).ToString())


        Console.WriteLine("SHA256-password: {0}", _
                        Fcn_HashVerify(originalPassword, _
                                    "SHA256", _
                                    hashSHA256).ToString())


        Console.WriteLine("SHA256-password2: {0}", _
                        Fcn_HashVerify(originalPassword2, _
                                    "SHA256", _
                                    hashSHA256).ToString())


        Console.WriteLine("SHA384-password: {0}", _
                        Fcn_HashVerify(originalPassword, _
                                    "SHA384", _
                                    hashSHA384).ToString())


        Console.WriteLine("SHA384-password2: {0}", _
                        Fcn_HashVerify(originalPassword2, _
                                    "SHA384", _
                                    hashSHA384).ToString())


        Console.WriteLine("SHA512-password: {0}", _
                        Fcn_HashVerify(originalPassword, _
                                    "SHA512", _
                                    hashSHA512).ToString())

        Console.WriteLine("SHA512-password2: {0}", _
                      Fcn_HashVerify(originalPassword2, _
                                  "SHA512", _
                                  hashSHA512).ToString())


    End Sub
    ''' <summary>
    ''' Unsalted MD5 of the ASCII bytes of strToHash, returned as 32 lowercase hexadecimal
    ''' characters. Encoding.ASCII replaces characters outside ASCII with "?", so texts that differ
    ''' only in such characters give the same hash.
    ''' </summary>
    Public Shared Function Fcn_HashMD5(ByVal strToHash As String) As String
        ' step 1, calculate MD5 hash from input
        Dim md5 As MD5 = New MD5CryptoServiceProvider()
        Dim inputBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(strToHash)
        Dim hash As String = ""
        inputBytes = md5.ComputeHash(inputBytes)

        ' step 2, convert byte array to hex string

        For Each r As Byte In inputBytes
            ' "x2" writes each byte as two lowercase hex digits and keeps the leading zero: byte
            ' 10 gives "0a" and byte 255 gives "ff".
            hash += r.ToString("x2")
        Next

        Return hash
    End Function

    ''' <summary>
    ''' Resets every field of the structure to its default value except ErrorMensajesObj, so a
    ''' reused value carries no old bytes, text or error into the next operation.
    ''' </summary>
    Public Shared Sub Fcn_EncodeStringByteIni(ByRef EncodeStringByte As EncodeStringByte)
        Dim FcnErrorObj As System.Windows.Forms.RichTextBox = EncodeStringByte.ErrorMensajesObj
        EncodeStringByte = Nothing
        EncodeStringByte.ErrorMensajesObj = FcnErrorObj
    End Sub

    ''' <summary>
    ''' Marks EncodeStringByte as failed and stores Mensaje; with ErrorExcpAnadir, the HResult and
    ''' the full exception text are appended. The message is written to a control only when
    ''' MostrarMensaje is True and ErrorMensajesObj is set. Every call in this class passes False,
    ''' so the text stays in ErrorMensaje for the caller. The function always returns False.
    ''' </summary>
    Public Shared Function Fcn_EncodeStringByteError(ByRef EncodeStringByte As EncodeStringByte, ByVal Mensaje As String, ByVal ErrorExcp As System.Exception, ByVal ErrorExcpAnadir As Boolean, ByVal MostrarMensaje As Boolean) As Boolean

        Dim HResult As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(ErrorExcp)

        EncodeStringByte.ErrorFcn = True
        EncodeStringByte.ErrorMensaje = Mensaje
        If (ErrorExcp IsNot Nothing) And ErrorExcpAnadir Then
            EncodeStringByte.ErrorMensaje &= " HResult: " & CStr(HResult) & " >> " & ErrorExcp.ToString
        End If

        If (EncodeStringByte.ErrorMensajesObj IsNot Nothing) And MostrarMensaje Then
            ' The control is passed through ControlHelper.Fcn_ObtenerControl and the returned
            ' reference is stored back before the message is appended and Update forces a repaint.
            EncodeStringByte.ErrorMensajesObj = ControlHelper.Fcn_ObtenerControl(EncodeStringByte.ErrorMensajesObj, Nothing)
            EncodeStringByte.ErrorMensajesObj.Text &= EncodeStringByte.ErrorMensaje
            EncodeStringByte.ErrorMensajesObj.Update()
        End If

        Return False
    End Function

    ''' <summary>
    ''' Maps an InfoCod value to the Encodding argument of Fcn_Codifica and Fcn_DeCodifica. 2 gives
    ''' Encoding.Unicode and 3 gives Encoding.UTF32. 1 gives Nothing, which those functions treat as
    ''' raw bytes or Encoding.Default text. Any other value, including 0, also returns Nothing
    ''' because the variable is never assigned. No return type is declared, so the result is an
    ''' Object.
    ''' </summary>
    Public Shared Function Fcn_InfoCodtoEncoding(ByVal InfoCodValor As Integer)
        Dim Encodding As System.Text.Encoding
        If InfoCodValor = 1 Then
            Encodding = Nothing
        End If
        If InfoCodValor = 2 Then
            Encodding = System.Text.Encoding.Unicode
        End If
        If InfoCodValor = 3 Then
            Encodding = System.Text.Encoding.UTF32
        End If
        Return Encodding
    End Function

    ''' <summary>
    ''' Copies only the error state from an EncodeStringByte into an Encode; ErrorCod is converted
    ''' from its digit text, so "1" becomes 1. The function has no Return, so its own result is
    ''' Nothing.
    ''' </summary>
    Public Shared Function Fcn_EncodeStringBytetoEncode(ByVal EncodeStringByte As EncodeStringByte, ByRef Encode As Encode)
        Encode.ErrorFcn = EncodeStringByte.ErrorFcn
        Encode.ErrorCod = EncodeStringByte.ErrorCod
        Encode.ErrorMensaje = EncodeStringByte.ErrorMensaje
    End Function

    ''' <summary>
    ''' Performs the same error-field copy between two EncodeStringByte values. As an instance
    ''' member it needs an object of this class, unlike the shared helpers.
    ''' </summary>
    Private Function Fcn_EncodeStringBytetoEncodeStringByte(ByVal EncodeStringByteOrigen As EncodeStringByte, ByRef EncodeStringByteDestino As EncodeStringByte)
        EncodeStringByteDestino.ErrorFcn = EncodeStringByteOrigen.ErrorFcn
        EncodeStringByteDestino.ErrorCod = EncodeStringByteOrigen.ErrorCod
        EncodeStringByteDestino.ErrorMensaje = EncodeStringByteOrigen.ErrorMensaje
    End Function

End Class
End Namespace
