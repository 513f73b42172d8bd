Namespace FormHelpers
    Partial Module WinFormsHelpers
        ' Fin de línea de los informes en los RichTextBox
        Public Const Separador_Nodo As String = vbCrLf
        ' Separador de las rutas de nodos del árbol (TreeView.PathSeparator)
        Public Const Val_Separador As String = "\"
    End Module
End Namespace
