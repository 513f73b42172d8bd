Imports Microsoft.VisualBasic.CompilerServices
Namespace Crypto
Partial Public Class Frm_Codifica

#Region "Ayudas del runtime de Visual Basic"
    Private Function LateGetMember(Instancia As Object, Tipo As Type, Miembro As String, Argumentos As Object(), Nombres As String(), TiposArg As Type(), CopiaVuelta As Boolean()) As Object
        Return NewLateBinding.LateGet(Instancia, Tipo, Miembro, Argumentos, Nombres, TiposArg, CopiaVuelta)
    End Function
    Private Sub LateSetMember(Instancia As Object, Tipo As Type, Miembro As String, Argumentos As Object(), Nombres As String(), TiposArg As Type(), Optimista As Boolean, RValueBase As Boolean)
        NewLateBinding.LateSet(Instancia, Tipo, Miembro, Argumentos, Nombres, TiposArg, Optimista, RValueBase, CallType.Set)
    End Sub
    Private Sub LateSetMemberSimple(Instancia As Object, Tipo As Type, Miembro As String, Argumentos As Object(), Nombres As String(), TiposArg As Type())
        NewLateBinding.LateSet(Instancia, Tipo, Miembro, Argumentos, Nombres, TiposArg)
    End Sub
    Private Function LateCallMember(Instancia As Object, Tipo As Type, Miembro As String, Argumentos As Object(), Nombres As String(), TiposArg As Type(), CopiaVuelta As Boolean(), SinRetorno As Boolean) As Object
        Return NewLateBinding.LateCall(Instancia, Tipo, Miembro, Argumentos, Nombres, TiposArg, CopiaVuelta, SinRetorno)
    End Function
    Private Function ObjectsEqual(Izq As Object, Der As Object, Texto As Boolean) As Object
        Return Operators.CompareObjectEqual(Izq, Der, Texto)
    End Function
    Private Function ConditionalObjectsEqual(Izq As Object, Der As Object, Texto As Boolean) As Boolean
        Return Operators.ConditionalCompareObjectEqual(Izq, Der, Texto)
    End Function
    Private Function ConditionalObjectsNotEqual(Izq As Object, Der As Object, Texto As Boolean) As Boolean
        Return Operators.ConditionalCompareObjectNotEqual(Izq, Der, Texto)
    End Function
    Private Function ConditionalObjectGreater(Izq As Object, Der As Object, Texto As Boolean) As Boolean
        Return Operators.ConditionalCompareObjectGreater(Izq, Der, Texto)
    End Function
    Private Function AndObjects(Izq As Object, Der As Object) As Object
        Return Operators.AndObject(Izq, Der)
    End Function
    Private Function ToBooleanValue(Valor As Object) As Boolean
        Return Conversions.ToBoolean(Valor)
    End Function
    Private Function ObjectToInteger(Valor As Object) As Integer
        Return Conversions.ToInteger(Valor)
    End Function
    Private Function IntegerToText(Valor As Integer) As String
        Return Conversions.ToString(Valor)
    End Function
    Private Function CopyObjectValue(Valor As Object) As Object
        Return Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(Valor)
    End Function
    Private Function IfValue(Condicion As Boolean, SiVerdad As Object, SiFalso As Object) As Object
        Return If(Condicion, SiVerdad, SiFalso)
    End Function
    Private Function GetExceptionHResult(ex As Exception) As Integer
        Return ex.HResult
    End Function
    Private Function ExceptionToText(ex As Exception) As String
        Return ex.ToString()
    End Function
    Private Function GetDefaultEncoding() As System.Text.Encoding
        Return System.Text.Encoding.Default
    End Function
    Private Function GetBlueColor() As Color
        Return Color.Blue
    End Function
    Private Function GetTextBoxText(Caja As TextBox) As String
        Return Caja.Text
    End Function
    Private Sub CloseReader(Lector As IO.TextReader)
        Lector.Close()
    End Sub
    Private Function TestEquality(Izq As Object, Der As Object) As Boolean
        Return Izq Is Der
    End Function
#End Region

#Region "Textos de la ventana y diálogos"
    Private Sub SetFormText(Forma As Form, Texto As String)
        Forma.Text = Texto
    End Sub
    Private Sub SetToolStripItemText(Item As ToolStripItem, Texto As String)
        Item.Text = Texto
    End Sub
    Private Sub SetButtonText(Boton As Button, Texto As String)
        Boton.Text = Texto
    End Sub
    Private Sub SetLabelText(Etiqueta As Label, Texto As String)
        Etiqueta.Text = Texto
    End Sub
    Private Function GetComboBoxItems(Combo As ComboBox) As ComboBox.ObjectCollection
        Return Combo.Items
    End Function
    ' Cambia el texto de la entrada; la añade cuando el índice pasa del final
    Private Sub SetComboItem(Items As ComboBox.ObjectCollection, Indice As Integer, Texto As String)
        If Indice < Items.Count Then Items(Indice) = Texto Else Items.Add(Texto)
    End Sub
    Private Sub SetControlVisible(Control As Control, Visible As Boolean)
        Control.Visible = Visible
    End Sub
    Private Function ShowFileDialog(Dialogo As FileDialog) As DialogResult
        Return Dialogo.ShowDialog()
    End Function
    Private Function GetDialogFileName(Dialogo As FileDialog) As String
        Return Dialogo.FileName
    End Function
    Private Function GetDialogFileNames(Dialogo As FileDialog) As String()
        Return Dialogo.FileNames
    End Function
    Private Sub SetDialogFilter(Dialogo As FileDialog, Filtro As String)
        Dialogo.Filter = Filtro
    End Sub
    Private Sub SetMultiselect(Dialogo As OpenFileDialog, Multiple As Boolean)
        Dialogo.Multiselect = Multiple
    End Sub
    Private Sub SetDialogDefaultExtension(Dialogo As FileDialog, Extension As String)
        Dialogo.DefaultExt = Extension
    End Sub
    ' Sin pestañas: 1 trae al frente el panel de origen, 2 el de destino
    Private Sub SelectTab(Pestana As Integer)
        If Pestana = 1 Then Opc_CodOrigenPanel.BringToFront() Else Opc_CodDestinoPanel.BringToFront()
    End Sub
#End Region

End Class
End Namespace
