Namespace My.Resources

    '''<summary>
    '''  Recursos del programa (Crypto.Resources). El archivo está vacío: quien pide una imagen
    '''  o un sonido por nombre recibe Nothing y sigue con su alternativa.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Crypto.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Module
End Namespace
