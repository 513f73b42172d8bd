' STAND-IN. The program's hidden string store (StringResources.StringLookup) is not in the
' repository and is not to be decoded or rebuilt. This stand-in only keeps the calls compiling:
' both names return the placeholder "#" & id for every id, and nothing else.
Namespace StringResources
    Public NotInheritable Class StringLookup
        Public Shared Function GetString(id As Integer) As String
            Return "#" & id
        End Function
        ' The same store under its second name.
        Public Shared Function A4K10ZfUtj(id As Integer) As String
            Return GetString(id)
        End Function
    End Class
End Namespace
