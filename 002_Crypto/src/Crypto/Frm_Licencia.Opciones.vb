' Event handlers for the license form, sharing the license module state and link settings from
' AppState and AppContext. Three handlers build the same link from AppConfig and open it. The
' reset handler clears the block flag and hides the form, while the closing handler refuses every
' close request, so the window is hidden rather than closed.
Namespace Crypto
Partial Public Class Frm_Licencia
    Inherits Form

#Region "Opciones"
    Private Sub InitializeLicenseView(sender As Object, e As EventArgs)
        Dim indice As Integer
        Dim dias As Integer = 0
        If AppState.LicenseModule.IsTrialActive Then
            indice = Me.Opc_LicenciaTipoVersionComboBox.SelectedIndex
            Me.Opc_AdminLicenciaDiasCodigoTextBox.Text = ""
            ' Index 0 leaves the days box empty; higher indices read the days value from entry 2
            ' of LateBoundSource at that index.
            If indice > 0 Then
                dias = CInt(AppState.LicenseModule.LateBoundSource(2)(indice))
                Me.Opc_AdminLicenciaDiasCodigoTextBox.Text = dias.ToString("")
            End If
        End If
    End Sub

    Private Sub RefreshLicenseText(sender As Object, e As EventArgs)
        Dim enlace As String = ""
        enlace = CStr(AppContext.AppConfig.LinkText)
        ' At index 0 LinkText is opened unchanged; otherwise LinkToken is replaced by the matching
        ' entry, e.g. index 2 uses LinkTokenValues(2).
        If AppContext.AppConfig.ModeHolder.Index <> 0 Then
            enlace = CStr(Replace(enlace, AppContext.AppConfig.LinkToken, AppContext.AppConfig.LinkTokenValues(AppContext.AppConfig.ModeHolder.Index)))
        End If
        Process.Start(enlace)
    End Sub

    Private Sub UpdateLicenseMessage(sender As Object, e As EventArgs)
        Dim enlace As String = ""
        enlace = CStr(AppContext.AppConfig.LinkText)
        If AppContext.AppConfig.ModeHolder.Index <> 0 Then
            enlace = CStr(Replace(enlace, AppContext.AppConfig.LinkToken, AppContext.AppConfig.LinkTokenValues(AppContext.AppConfig.ModeHolder.Index)))
        End If
        Process.Start(enlace)
    End Sub

    Private Sub ApplyLicenseStatus(sender As Object, e As EventArgs)
        Dim enlace As String = ""
        enlace = CStr(AppContext.AppConfig.LinkText)
        If AppContext.AppConfig.ModeHolder.Index <> 0 Then
            enlace = CStr(Replace(enlace, AppContext.AppConfig.LinkToken, AppContext.AppConfig.LinkTokenValues(AppContext.AppConfig.ModeHolder.Index)))
        End If
        Process.Start(enlace)
    End Sub

    Private Sub ResetLicenseState(sender As Object, e As EventArgs)
        ' Records the current time as the last tick and clears the block flag before hiding the
        ' form.
        AppState.LicenseModule.LastTickTime = Now
        AppState.LicenseModule.IsLicenseBlocked = False
        Me.Visible = False
    End Sub

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs)
        ' Closing is always cancelled, so ResetLicenseState hiding the form is how it leaves the
        ' screen.
        e.Cancel = True
    End Sub

    Private Sub HandleFormShown(sender As Object, e As EventArgs)
        Me.TopMost = True
    End Sub
#End Region

#Region "Admin Licencia"
    Private Sub UpdateAdminDiasCodigo(sender As Object, e As EventArgs)
        ' Unlike InitializeLicenseView, this reads from LateBoundTarget and also converts index 0.
        Dim dias As Integer = CInt(AppState.LicenseModule.LateBoundTarget(2)(Me.Opc_AdminLicenciaTipoVersionCodigoComboBox.SelectedIndex))
        Me.Opc_AdminLicenciaDiasCodigoTextBox.Text = dias.ToString()
    End Sub
#End Region

End Class
End Namespace
