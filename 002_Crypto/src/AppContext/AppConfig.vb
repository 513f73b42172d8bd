Namespace AppContext

''' <summary>
''' Estado compartido del programa: idioma, rutas, opciones guardadas y ajustes.
''' </summary>
Public Module AppConfig

    Private ReadOnly Ensamblado As Reflection.Assembly = GetType(AppConfig).Assembly

    ' Atributo del ensamblado, o Nothing si no lo tiene
    Private Function Fcn_Atributo(Of T As Attribute)() As T
        ' GetCustomAttribute gives Nothing when the attribute is absent. Callers guard with ?., so
        ' a missing attribute yields Nothing and not an exception.
        Return CType(Attribute.GetCustomAttribute(Ensamblado, GetType(T)), T)
    End Function

#Region "Idioma y opciones"
    ''' <summary>
    ''' Holds the language and options in shared fields. IdiomaIndice, SelectedLanguage,
    ''' CurrentLanguage, Modo, Mode, LanguageIndex, Index, Opcion1 and Opcion01 all read the single
    ''' Idioma field, so writing through any settable one changes all of them.
    ''' </summary>
    Public Class ModeHolder
        ' El idioma actual. Es el índice del combo de idioma (0, 1): el idioma sigue al índice.
        Public Shared Idioma As Integer
        Public Shared Property IdiomaIndice As Integer
            Get
                Return Idioma
            End Get
            Set(value As Integer)
                Idioma = value
            End Set
        End Property
        Public Shared Property SelectedLanguage As Integer
            Get
                Return Idioma
            End Get
            Set(value As Integer)
                Idioma = value
            End Set
        End Property
        Public Shared ReadOnly Property CurrentLanguage As Integer
            Get
                Return Idioma
            End Get
        End Property
        ''' <summary>
        ''' Modo returns the language index, and so does Mode.
        ''' </summary>
        Public Shared ReadOnly Property Modo As Integer
            Get
                Return Idioma
            End Get
        End Property
        Public Shared ReadOnly Property Mode As Integer
            Get
                Return Idioma
            End Get
        End Property
        Public Shared ReadOnly Property LanguageIndex As Integer
            Get
                Return Idioma
            End Get
        End Property
        Public Shared ReadOnly Property Index As Integer
            Get
                Return Idioma
            End Get
        End Property

        ' Prioridad de proceso: índice del combo (0-6), 5 por defecto
        Public Shared Prioridad As Integer = 5

        ' Opciones guardadas (SavedSettings): la 1 es el idioma y la 10 la prioridad
        Public Shared Opcion2, Opcion3, Opcion4, Opcion5, Opcion6, Opcion7, Opcion8, Opcion9 As Integer
        ''' <summary>
        ''' Option 1 has no storage of its own: reading or writing it reads or writes Idioma.
        ''' </summary>
        Public Shared Property Opcion1 As Integer
            Get
                Return Idioma
            End Get
            Set(value As Integer)
                Idioma = value
            End Set
        End Property
        Public Shared ReadOnly Property Opcion01 As Integer
            Get
                Return Idioma
            End Get
        End Property
        ''' <summary>
        ''' Opcion02 to Opcion09 are read-only views of the fields Opcion2 to Opcion9.
        ''' </summary>
        Public Shared ReadOnly Property Opcion02 As Integer
            Get
                Return Opcion2
            End Get
        End Property
        Public Shared ReadOnly Property Opcion03 As Integer
            Get
                Return Opcion3
            End Get
        End Property
        Public Shared ReadOnly Property Opcion04 As Integer
            Get
                Return Opcion4
            End Get
        End Property
        Public Shared ReadOnly Property Opcion05 As Integer
            Get
                Return Opcion5
            End Get
        End Property
        Public Shared ReadOnly Property Opcion06 As Integer
            Get
                Return Opcion6
            End Get
        End Property
        Public Shared ReadOnly Property Opcion07 As Integer
            Get
                Return Opcion7
            End Get
        End Property
        Public Shared ReadOnly Property Opcion08 As Integer
            Get
                Return Opcion8
            End Get
        End Property
        Public Shared ReadOnly Property Opcion09 As Integer
            Get
                Return Opcion9
            End Get
        End Property
        ''' <summary>
        ''' Option 10 is the process priority, not a tenth field.
        ''' </summary>
        Public Shared ReadOnly Property Opcion10 As Integer
            Get
                Return Prioridad
            End Get
        End Property

        ' Empresa y programa, tomados del ensamblado
        Public Shared ReadOnly CompanyName As String = Fcn_Atributo(Of Reflection.AssemblyCompanyAttribute)()?.Company
        ''' <summary>
        ''' CompanyName and ProgramName are read once, when the class is first used. Either is
        ''' Nothing if the assembly lacks the attribute.
        ''' </summary>
        Public Shared ReadOnly ProgramName As String = Fcn_Atributo(Of Reflection.AssemblyProductAttribute)()?.Product
        ' Vacío: no se busca actualización al cargar
        Public Shared ModoActualizacion As String = ""
    End Class
#End Region

#Region "Rutas y estado del formulario"
    ''' <summary>
    ''' Shared paths and form state. Several properties are extra names for the same fields, so they
    ''' never disagree.
    ''' </summary>
    Public Class PathSettings
        ' Rutas que arma LoadForm
        Public Shared Ruta1 As String
        Public Shared RutaBase As String
        Public Shared RutaArchivo1 As String
        Public Shared RutaArchivo2 As String
        Public Shared RutaArchivo3 As String
        Public Shared RutaArchivo4 As String

        ' Los mismos archivos con los nombres que usan sus lectores
        Public Shared ReadOnly Property LicenseFilePath As String
            Get
                ' The license file is RutaArchivo1.
                Return RutaArchivo1
            End Get
        End Property
        ' Archivo de opciones: lo lee CargarConfiguracion y lo escribe SaveOutputFile
        Public Shared ReadOnly Property ConfigFile As String
            Get
                ' ConfigFile, ArchivoOpciones and FilePath all return RutaArchivo2.
                Return RutaArchivo2
            End Get
        End Property
        Public Shared ReadOnly Property ArchivoOpciones As String
            Get
                Return RutaArchivo2
            End Get
        End Property
        Public Shared ReadOnly Property FilePath As String
            Get
                Return RutaArchivo2
            End Get
        End Property
        ' Carpeta donde se guardan los informes
        Public Shared ReadOnly Property ArchivoSalva As String
            Get
                ' ArchivoSalva returns the base folder RutaBase, not a file path.
                Return RutaBase
            End Get
        End Property
        Public Shared ReadOnly Property InitialFolder As String
            Get
                Return Ruta1
            End Get
        End Property

        ' 1 mientras el código asigna un combo, para que su evento no actúe
        Public Shared Actualizando As Integer
        ''' <summary>
        ''' Write-only and read-only names for Actualizando: code sets the flag through LoadingFlag
        ''' and reads it through LockMode.
        ''' </summary>
        Public Shared WriteOnly Property LoadingFlag As Integer
            Set(value As Integer)
                Actualizando = value
            End Set
        End Property
        Public Shared ReadOnly Property LockMode As Integer
            Get
                Return Actualizando
            End Get
        End Property

        ' True mientras corre una codificación
        Public Shared EnEjecucion As Boolean
        ''' <summary>
        ''' Ocupado sets and Procesando reads the same EnEjecucion flag.
        ''' </summary>
        Public Shared WriteOnly Property Ocupado As Boolean
            Set(value As Boolean)
                EnEjecucion = value
            End Set
        End Property
        Public Shared ReadOnly Property Procesando As Boolean
            Get
                Return EnEjecucion
            End Get
        End Property

        ' Último origen que no es de archivo; lo retoma la conversión
        Public Shared UltimoOrigen As Integer
        ''' <summary>
        ''' InfoOrigen stores and DefaultOrigin returns UltimoOrigen.
        ''' </summary>
        Public Shared WriteOnly Property InfoOrigen As Integer
            Set(value As Integer)
                UltimoOrigen = value
            End Set
        End Property
        Public Shared ReadOnly Property DefaultOrigin As Integer
            Get
                Return UltimoOrigen
            End Get
        End Property

        ''' <summary>
        ''' Plain shared state with no validation; each field keeps its default (False, 0 or
        ''' Nothing) until code assigns it.
        ''' </summary>
        Public Shared Cargado As Boolean
        Public Shared Contador As Integer
        Public Shared Proceso As Boolean
        Public Shared ExitConfirmed As Boolean
        Public Shared HiloCodificacion As Threading.Thread
        Public Shared PrioridadInicial As Integer
        Public Shared PrioridadActual As Integer
        Public Shared SavedPriority As Integer
        Public Shared MainForm As Form
        ''' <summary>
        ''' The main form type defaults to Crypto.Frm_Codifica.
        ''' </summary>
        Public Shared MainFormType As Type = GetType(Crypto.Frm_Codifica)

        ''' <summary>
        ''' Forwards to ModeHolder.ProgramName, so both names give the same text.
        ''' </summary>
        Public Shared ReadOnly Property ProgramName As String
            Get
                Return ModeHolder.ProgramName
            End Get
        End Property
    End Class
#End Region

#Region "Opciones guardadas"
    ' Lo que SaveOutputFile escribe y CargarConfiguracion lee: un solo juego de campos.
    <Serializable()>
    Public Structure SavedSettings
        ''' <summary>
        ''' Ten stored fields. Opcion1 to Opcion9 are read-only views of Opcion01 to Opcion09, and
        ''' Prioridad is a view of Opcion10, following the same numbering as ModeHolder, where 10 is
        ''' the priority.
        ''' </summary>
        Dim Opcion01, Opcion02, Opcion03, Opcion04, Opcion05, Opcion06, Opcion07, Opcion08, Opcion09, Opcion10 As Integer
        ReadOnly Property Opcion1 As Integer
            Get
                Return Opcion01
            End Get
        End Property
        ReadOnly Property Opcion2 As Integer
            Get
                Return Opcion02
            End Get
        End Property
        ReadOnly Property Opcion3 As Integer
            Get
                Return Opcion03
            End Get
        End Property
        ReadOnly Property Opcion4 As Integer
            Get
                Return Opcion04
            End Get
        End Property
        ReadOnly Property Opcion5 As Integer
            Get
                Return Opcion05
            End Get
        End Property
        ReadOnly Property Opcion6 As Integer
            Get
                Return Opcion06
            End Get
        End Property
        ReadOnly Property Opcion7 As Integer
            Get
                Return Opcion07
            End Get
        End Property
        ReadOnly Property Opcion8 As Integer
            Get
                Return Opcion08
            End Get
        End Property
        ReadOnly Property Opcion9 As Integer
            Get
                Return Opcion09
            End Get
        End Property
        ReadOnly Property Prioridad As Integer
            Get
                Return Opcion10
            End Get
        End Property
    End Structure
#End Region

#Region "Ajustes"
    ' Modo administrador: lo pone Fcn_Admin
    Public bAdminActivo As Boolean
    ''' <summary>
    ''' Read-only view of bAdminActivo.
    ''' </summary>
    Public ReadOnly Property IsAdminMode As Boolean
        Get
            Return bAdminActivo
        End Get
    End Property

    ''' <summary>
    ''' These flags start False and are only changed by code that assigns them.
    ''' </summary>
    Public Registrado As Boolean = False
    Public ModoAsincrono As Boolean = False
    Public ModoEspera As Boolean = False
    Public PrioridadAlta As Boolean = False
    Public PrioridadMaxima As Boolean = False
    ' 1 = modo depuración de Fcn_Mensajes
    Public LeerModoDebug As Integer = 0
    ''' <summary>
    ''' Starting language index, 0 unless code changes it.
    ''' </summary>
    Public IdiomaIndiceDefault As Integer = 0
    Public ImagenAnterior As Integer = 0

    ' Prefijo de las claves de licencia
    Public LicensePrefix As String = "Crypto"

    ' Direcciones web: la del programa (Acerca de); la compra va al mismo sitio
    Public Opc_Programa_WebDir As String = "http://www.oblazo.es"
    Public Opc_Programa_ComprarDir As String = "http://www.oblazo.es"
    Public Opc_Programa_DirSeparador As String = ""
    Public Opc_Programa_DirParam() As String = {"", ""}
    ''' <summary>
    ''' Copied from Opc_Programa_ComprarDir when the module initialises. Later changes to that field
    ''' do not reach LinkText.
    ''' </summary>
    Public LinkText As String = Opc_Programa_ComprarDir
    Public LinkToken As String = ""
    Public LinkTokenValues() As String = {"", ""}

    ' Textos del Acerca de, tomados del ensamblado
    Public ReadOnly Property TextoEmpresa As String
        Get
            Return ModeHolder.CompanyName
        End Get
    End Property
    Public ReadOnly Property TextoPrograma As String
        Get
            Return ModeHolder.ProgramName
        End Get
    End Property
    Public TextoCopyright As String = If(Fcn_Atributo(Of Reflection.AssemblyCopyrightAttribute)()?.Copyright, "")
    Public TextoVersion As String = Ensamblado.GetName().Version.ToString()

    ' Nombre base, prefijo de extensión y extensión del informe que guarda ConfigureEncoding
    Public ValidarSalva As String = ""
    Public SaltarLineas As String = ""
    Public CarpetaTrabajo As String = ""
#End Region

End Module

' Partes de la clave de licencia
Public NotInheritable Class KeyLayout
    ''' <summary>
    ''' Computed on each read, so it follows any change to LicensePrefix; with the default prefix it
    ''' is 6.
    ''' </summary>
    Public Shared ReadOnly Property PrefixLength As Integer
        Get
            Return AppConfig.LicensePrefix.Length
        End Get
    End Property
End Class

End Namespace
