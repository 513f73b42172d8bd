Namespace Crypto
Partial Public Class Frm_Codifica

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callback signature that takes a control and the value for it, both passed as Object.
    ''' </summary>
    Public Delegate Sub Fcn_ThRControlCallBack(ByVal ThRControl As Object, ByVal ThRControlValor As Object)

    ''' <summary>
    ''' Indexes the form's thread processes; zero means no process is selected.
    ''' </summary>
    Public Enum ThReadProcesosIndice

        Sin_Definir = 0

        GifAnimado_Procesando = 1

    End Enum

End Class
End Namespace
