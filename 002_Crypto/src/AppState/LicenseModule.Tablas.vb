Imports StringResources

Namespace AppState
    Partial Module LicenseModule

        ''' <summary>
        ''' Nombres con que el formulario de licencia y LicenseRegistry leen los mismos campos.
        ''' </summary>
        Partial Structure LicenseData
            Property Nombre As String
                Get
                    Return ErrorText
                End Get
                Set(value As String)
                    ErrorText = value
                End Set
            End Property
            Property TipoVersion As Integer
                Get
                    Return SelectedVersionIndex
                End Get
                Set(value As Integer)
                    SelectedVersionIndex = value
                End Set
            End Property
            Property Codigo As String
                Get
                    Return Message
                End Get
                Set(value As String)
                    Message = value
                End Set
            End Property
            Property LicenciaTexto As String
                Get
                    Return LicenseKey
                End Get
                Set(value As String)
                    LicenseKey = value
                End Set
            End Property
            Property Duracion As Integer
                Get
                    Return ComboIndex
                End Get
                Set(value As Integer)
                    ComboIndex = value
                End Set
            End Property
            Property Remarks As String
                Get
                    Return Address
                End Get
                Set(value As String)
                    Address = value
                End Set
            End Property
        End Structure

        ''' <summary>
        ''' Reads a cell of a String(11, 2) message table.
        ''' </summary>
        Public Function GetTableEntry(table As Object, row As Integer, col As Integer) As Object
            Return CType(table, String(,))(row, col)
        End Function

        ''' <summary>
        ''' Writes a cell of a String(11, 2) message table.
        ''' </summary>
        Public Sub SetTableEntry(table As Object, row As Integer, col As Integer, value As Object)
            CType(table, String(,))(row, col) = CStr(value)
        End Sub

        ''' <summary>
        ''' Builds the licence type and special-use lists (1: names, 2: days) and the reminder
        ''' timer's settings.
        ''' </summary>
        Private Sub LoadLicenseLists()

            LateBoundTarget = New Object() {Nothing,
                New String() {StringLookup.GetString(7282), StringLookup.GetString(7302), StringLookup.GetString(7328)},
                New Integer() {30, 365, 9999}}

            LateBoundSource = New Object() {Nothing,
                New String() {StringLookup.GetString(11606), StringLookup.GetString(11624), StringLookup.GetString(11666), StringLookup.GetString(11710),
                              StringLookup.GetString(11754), StringLookup.GetString(11810), StringLookup.GetString(11842), StringLookup.GetString(11864)},
                New Integer() {0, 30, 60, 90, 180, 365, 730, 9999}}

            ' The timer ticks every checkInterval ms; OnCheckTimerElapsed compares the same number in seconds.
            timerEnabled = True
            checkInterval = 1000
            firstWaitSeconds = 600
            nextWaitSeconds = 300
            maxTicks = 3

        End Sub

    End Module
End Namespace
