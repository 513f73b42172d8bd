Imports System.Threading

Namespace PriorityHelpers

Public Module PriorityUtilities

    ''' <summary>
    ''' Lee la prioridad elegida (índice del combo 0-6; fuera de rango, 5) y da su prioridad de
    ''' hilo, su clase de prioridad de proceso y un texto corto. Modo 0: la prioridad actual.
    ''' </summary>
    Public Sub ReadPriorities(Idioma As Int32, Modo As Int32, ByRef Prioridad As Integer, ByRef Priority As ThreadPriority, ByRef PriorityProcess As ProcessPriorityClass, ByRef Info As String)
        Prioridad = AppContext.AppConfig.ModeHolder.Prioridad
        If Prioridad < 0 Or Prioridad > 6 Then Prioridad = 5
        Select Case Prioridad
            Case 0
                Priority = ThreadPriority.Lowest : PriorityProcess = ProcessPriorityClass.Idle
            Case 1
                Priority = ThreadPriority.Lowest : PriorityProcess = ProcessPriorityClass.BelowNormal
            Case 2
                Priority = ThreadPriority.BelowNormal : PriorityProcess = ProcessPriorityClass.BelowNormal
            Case 3
                Priority = ThreadPriority.Normal : PriorityProcess = ProcessPriorityClass.Normal
            Case 4
                Priority = ThreadPriority.AboveNormal : PriorityProcess = ProcessPriorityClass.AboveNormal
            Case 5
                Priority = ThreadPriority.Highest : PriorityProcess = ProcessPriorityClass.High
            Case 6
                Priority = ThreadPriority.Highest : PriorityProcess = ProcessPriorityClass.RealTime
        End Select
        Info = Priority.ToString() & "/" & PriorityProcess.ToString()
    End Sub

End Module

End Namespace
