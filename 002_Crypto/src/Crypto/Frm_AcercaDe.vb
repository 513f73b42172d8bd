' Implements an "about" window that stays above other windows, and whose close button and
' title-bar close both hide it instead of disposing it, so one instance can be shown again. Each
' link label and picture box builds an address from AppContext.AppConfig and passes it to
' Process.Start. When ModeHolder.Modo is non-zero, the handler appends the configured separator
' plus the Opc_Programa_DirParam entry for that mode, so the opened address depends on the current
' mode.
Namespace Crypto
Public Class Frm_AcercaDe

    Private Sub Frm_AcercaDe_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' TopMost is set on each Load so the window opens above the program's other forms.
        Me.TopMost = True

    End Sub

    'Oculta el Formulario
    Private Sub Opc_AcercaDeCerrarButton_Click(sender As Object, e As EventArgs) Handles Opc_AcercaDeCerrarButton.Click

        ' Hiding rather than closing leaves the form and its controls alive for the next time it
        ' is shown.
        Me.Hide()

    End Sub

    't7'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' Evento SOLO. Verifica el cierre del formulario y OCULTA el formulario. 
    ''' No efectúa las comprobaciones normales para el cierre.
    't7'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''    
    Private Sub Frm_AcercaDe_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The form is hidden for every close reason, and only a user close is then cancelled.
        Me.Hide()
        ' Cancelling the user's close keeps the form undisposed, so the same instance can be shown
        ' again. Closing for application exit or shutdown goes ahead.
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True

    End Sub

    Private Sub Opc_ProgramaWebLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        Dim Program As String = ""

        ' Start from the program's web address; the handlers differ only in which address they
        ' start from.
        Program = AppContext.AppConfig.Opc_Programa_WebDir

        ' Mode 0 opens the bare address. For any other mode, Modo also indexes DirParam, so it
        ' must be a valid index there.
        If AppContext.AppConfig.ModeHolder.Modo <> 0 Then

            ' Worked case: with Modo = 2 the result is WebDir & DirSeparador & DirParam(2).
            Program = Program & AppContext.AppConfig.Opc_Programa_DirSeparador & AppContext.AppConfig.Opc_Programa_DirParam(AppContext.AppConfig.ModeHolder.Modo)

        End If

        ' The built string is handed straight to Process.Start as the file name to open.
        Process.Start(Program)

    End Sub

    Private Sub Opc_ProgramaComprarLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        Dim Program As String = ""

        ' Same construction as the web link, but starting from the purchase address.
        Program = AppContext.AppConfig.Opc_Programa_ComprarDir

        If AppContext.AppConfig.ModeHolder.Modo <> 0 Then

            Program = Program & AppContext.AppConfig.Opc_Programa_DirSeparador & AppContext.AppConfig.Opc_Programa_DirParam(AppContext.AppConfig.ModeHolder.Modo)

        End If

        Process.Start(Program)
    End Sub


    Private Sub Opc_ProgramaWebLinkLabel_LinkClicked_1(sender As Object, e As EventArgs)

        Dim Program As String = ""

        Program = AppContext.AppConfig.Opc_Programa_WebDir

        If AppContext.AppConfig.ModeHolder.Modo <> 0 Then

            Program = Program & AppContext.AppConfig.Opc_Programa_DirSeparador & AppContext.AppConfig.Opc_Programa_DirParam(AppContext.AppConfig.ModeHolder.Modo)

        End If

        Process.Start(Program)
    End Sub

    ''' <summary>
    ''' Runs on a plain Click of the web link label, not on LinkClicked.
    ''' </summary>
    Private Sub Opc_ProgramaWebLinkLabel_Click(sender As Object, e As EventArgs) Handles Opc_ProgramaWebLinkLabel.Click

        Dim Program As String = ""

        Program = AppContext.AppConfig.Opc_Programa_WebDir

        If AppContext.AppConfig.ModeHolder.Modo <> 0 Then

            Program = Program & AppContext.AppConfig.Opc_Programa_DirSeparador & AppContext.AppConfig.Opc_Programa_DirParam(AppContext.AppConfig.ModeHolder.Modo)

        End If

        Process.Start(Program)
    End Sub

    ''' <summary>
    ''' Runs on a plain Click of the purchase link label and starts from ComprarDir.
    ''' </summary>
    Private Sub Opc_ProgramaComprarLinkLabel_Click(sender As Object, e As EventArgs) Handles Opc_ProgramaComprarLinkLabel.Click

        Dim Program As String = ""

        Program = AppContext.AppConfig.Opc_Programa_ComprarDir

        If AppContext.AppConfig.ModeHolder.Modo <> 0 Then

            Program = Program & AppContext.AppConfig.Opc_Programa_DirSeparador & AppContext.AppConfig.Opc_Programa_DirParam(AppContext.AppConfig.ModeHolder.Modo)

        End If

        Process.Start(Program)
    End Sub

    Private Sub Opc_ProgramaComprarPictureBox_LinkClicked(sender As Object, e As EventArgs) Handles Opc_ProgramaComprarPictureBox.Click

        Dim Program As String = ""

        ' This picture-box handler starts from WebDir, like the web link label.
        Program = AppContext.AppConfig.Opc_Programa_WebDir

        If AppContext.AppConfig.ModeHolder.Modo <> 0 Then

            Program = Program & AppContext.AppConfig.Opc_Programa_DirSeparador & AppContext.AppConfig.Opc_Programa_DirParam(AppContext.AppConfig.ModeHolder.Modo)

        End If

        Process.Start(Program)
    End Sub

    Private Sub Opc_ProgramaComprarEngPictureBox_Click(sender As Object, e As EventArgs) Handles Opc_ProgramaComprarEngPictureBox.Click

        Dim Program As String = ""

        ' Builds the same mode-dependent address from WebDir as the handler above.
        Program = AppContext.AppConfig.Opc_Programa_WebDir

        If AppContext.AppConfig.ModeHolder.Modo <> 0 Then

            Program = Program & AppContext.AppConfig.Opc_Programa_DirSeparador & AppContext.AppConfig.Opc_Programa_DirParam(AppContext.AppConfig.ModeHolder.Modo)

        End If

        Process.Start(Program)

    End Sub
End Class
End Namespace
