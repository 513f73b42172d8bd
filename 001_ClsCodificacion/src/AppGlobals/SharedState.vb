Namespace AppGlobals
    Friend Module SharedState
        ''' <summary>
        ''' Read from the application settings when the module is first used.
        ''' </summary>
        Public SettingsName As String = My.Settings.Nombre
        Public IsEnabled As Boolean = False
        Public Level As Integer = 0
    End Module
End Namespace
