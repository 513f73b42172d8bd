Namespace Cls_Codificacion
Public Module ControlHelper
    Private Delegate Function Fcn_ObtenerControlCallBack(ByVal Control As Control, ByVal Valor As Object) As Control

    ''' <Resumen>
    ''' Devuelve el control, pasando por el hilo del control cuando se llama desde otro hilo
    ''' </Resumen>
    Public Function Fcn_ObtenerControl(ByVal Control As Control, ByVal Valor As Object) As Control
        If Control IsNot Nothing AndAlso Control.InvokeRequired Then
            Return Control.Invoke(New Fcn_ObtenerControlCallBack(AddressOf Fcn_ObtenerControl), Control, Valor)
        End If
        Return Control
    End Function
End Module
End Namespace
