' Handles focus and content events for the form's source and result rich-text boxes, reaching
' every control member through CallByName with member names fetched from StringLookup. The two
' Enter handlers pass a box and a role number to ApplyEncoding, and the three Leave handlers pass
' a box and a role number to ApplyTextFormat. ApplyEncoding rewrites the box contents according to
' the combo box for that role. RefreshOutput updates the source label and sets whether the source
' copy and to-file buttons are enabled.
Imports Cls_Codificacion.Cls_Codificar_General
Imports StringResources

Namespace Crypto
Partial Public Class Frm_Codifica

    ''' <summary>
    ''' mode picks the box role, 1 for the source and 2 for the result. Any other value skips the
    ''' reset, both combo checks and the button step; only the final pair of calls still runs.
    ''' </summary>
    Private Sub ApplyEncoding(ByVal editor As RichTextBox, ByVal mode As Integer)

        ' Holding the box as Object makes each CallByName call resolve its member by name at run
        ' time, so a name that does not exist fails only when that call runs.
        Dim box As Object = editor

        If mode = 1 Or mode = 2 Then
            ' This property, named by key 40002, is written as 0 before any rewrite, and every
            ' later rewrite reads it as the first argument to method 41166, so those rewrites
            ' start from 0.
            CallByName(box, StringLookup.A4K10ZfUtj(40002), CallType.Let, 0)
        End If

        'Origen
        If mode = 1 Then
            ' The combo value is read afresh for each comparison. The Binario and Texto checks are
            ' separate Ifs, so a value matching neither skips the combo-driven rewrites for this
            ' role.
            If CallByName(InfoOriComboBox, StringLookup.A4K10ZfUtj(39022), CallType.Get) = InfoDes.Binario Then
                ' Reads member 30062 from the box, calls method 41166 on it with the box's 40002
                ' and 40034 values, and writes the result back to member 30062.
                CallByName(box, StringLookup.A4K10ZfUtj(30062), CallType.Let,
                           CallByName(CallByName(box, StringLookup.A4K10ZfUtj(30062), CallType.Get), StringLookup.A4K10ZfUtj(41166), CallType.Method,
                                      CallByName(box, StringLookup.A4K10ZfUtj(40002), CallType.Get),
                                      CallByName(box, StringLookup.A4K10ZfUtj(40034), CallType.Get)))
            End If
            ' Same read-call-write pattern as the Binario branch, applied to member 39180 instead
            ' of 30062.
            If CallByName(InfoOriComboBox, StringLookup.A4K10ZfUtj(39022), CallType.Get) = InfoDes.Texto Then
                CallByName(box, StringLookup.A4K10ZfUtj(39180), CallType.Let,
                           CallByName(CallByName(box, StringLookup.A4K10ZfUtj(39180), CallType.Get), StringLookup.A4K10ZfUtj(41166), CallType.Method,
                                      CallByName(box, StringLookup.A4K10ZfUtj(40002), CallType.Get),
                                      CallByName(box, StringLookup.A4K10ZfUtj(40034), CallType.Get)))
            End If
        End If

        'Destino
        If mode = 2 Then
            ' Same two branches as for the source role, but chosen by the destination combo box.
            If CallByName(InfoDesComboBox, StringLookup.A4K10ZfUtj(39022), CallType.Get) = InfoDes.Binario Then
                CallByName(box, StringLookup.A4K10ZfUtj(30062), CallType.Let,
                           CallByName(CallByName(box, StringLookup.A4K10ZfUtj(30062), CallType.Get), StringLookup.A4K10ZfUtj(41166), CallType.Method,
                                      CallByName(box, StringLookup.A4K10ZfUtj(40002), CallType.Get),
                                      CallByName(box, StringLookup.A4K10ZfUtj(40034), CallType.Get)))
            End If
            If CallByName(InfoDesComboBox, StringLookup.A4K10ZfUtj(39022), CallType.Get) = InfoDes.Texto Then
                CallByName(box, StringLookup.A4K10ZfUtj(39180), CallType.Let,
                           CallByName(CallByName(box, StringLookup.A4K10ZfUtj(39180), CallType.Get), StringLookup.A4K10ZfUtj(41166), CallType.Method,
                                      CallByName(box, StringLookup.A4K10ZfUtj(40002), CallType.Get),
                                      CallByName(box, StringLookup.A4K10ZfUtj(40034), CallType.Get)))
            End If
        End If

        ' Runs for every mode and every selection, so with Binario selected this rewrite happens
        ' twice.
        CallByName(box, StringLookup.A4K10ZfUtj(30062), CallType.Let,
                   CallByName(CallByName(box, StringLookup.A4K10ZfUtj(30062), CallType.Get), StringLookup.A4K10ZfUtj(41166), CallType.Method,
                              CallByName(box, StringLookup.A4K10ZfUtj(40002), CallType.Get),
                              CallByName(box, StringLookup.A4K10ZfUtj(40034), CallType.Get)))
        ' Calls a parameterless box method after every rewrite, whatever the mode.
        CallByName(box, StringLookup.A4K10ZfUtj(29798), CallType.Method)

        If mode = 1 Then
            ' Only roles 1 and 2 touch a delete-selected button, and each role sets its own
            ' button's 40068 member to False.
            CallByName(OrigenDeleteSelectedButton, StringLookup.A4K10ZfUtj(40068), CallType.Let, False)
        End If
        If mode = 2 Then
            CallByName(DestinoDeleteSelectedButton, StringLookup.A4K10ZfUtj(40068), CallType.Let, False)
        End If

    End Sub

    Private Sub OnPlainTextEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyEncoding(Me.OrigenRichTextBox, 1)
    End Sub

    Private Sub OnCipherTextEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyEncoding(Me.DestinoRichTextBox, 2)
    End Sub

    Private Sub OnPlainTextLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyTextFormat(Me.OrigenRichTextBox, 1)
    End Sub

    Private Sub OnCipherTextLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyTextFormat(Me.DestinoRichTextBox, 2)
    End Sub

    Private Sub OnOutputTextLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The error-message box uses role 2, so ApplyTextFormat handles it with the same role as
        ' the result box.
        ApplyTextFormat(Me.DestinoErrorMsgRichTextBox, 2)
    End Sub

    Private Sub RefreshOutput(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The combo value goes through CInt before it reaches UpdateCharacterCount, which runs on
        ' every call no matter what _encode.InfoOrigen holds.
        UpdateCharacterCount(Me.OrigenBytesVLabel, Me.OrigenRichTextBox, CInt(CallByName(InfoOriComboBox, StringLookup.A4K10ZfUtj(39022), CallType.Get)))

        ' For an InfoOrigen other than 0 or 1, both buttons keep whatever enabled state they
        ' already had.
        If _encode.InfoOrigen = 0 Or _encode.InfoOrigen = 1 Then

            If CallByName(InfoOriComboBox, StringLookup.A4K10ZfUtj(39022), CallType.Get) = InfoDes.Binario Then
                ' Both buttons follow the value read by key 41070 from member 30062. A value of 0
                ' sets both to False, and a value of 3 sets both to True.
                CallByName(OrigenCopyButton, StringLookup.A4K10ZfUtj(40068), CallType.Let,
                           IIf(CallByName(CallByName(OrigenRichTextBox, StringLookup.A4K10ZfUtj(30062), CallType.Get), StringLookup.A4K10ZfUtj(41070), CallType.Get) > 0, True, False))
                CallByName(OrigenToFileButton, StringLookup.A4K10ZfUtj(40068), CallType.Let,
                           IIf(CallByName(CallByName(OrigenRichTextBox, StringLookup.A4K10ZfUtj(30062), CallType.Get), StringLookup.A4K10ZfUtj(41070), CallType.Get) > 0, True, False))
            End If

            ' In the Texto case the same test reads key 41070 from member 39180 instead of 30062.
            If CallByName(InfoOriComboBox, StringLookup.A4K10ZfUtj(39022), CallType.Get) = InfoDes.Texto Then
                CallByName(OrigenCopyButton, StringLookup.A4K10ZfUtj(40068), CallType.Let,
                           IIf(CallByName(CallByName(OrigenRichTextBox, StringLookup.A4K10ZfUtj(39180), CallType.Get), StringLookup.A4K10ZfUtj(41070), CallType.Get) > 0, True, False))
                CallByName(OrigenToFileButton, StringLookup.A4K10ZfUtj(40068), CallType.Let,
                           IIf(CallByName(CallByName(OrigenRichTextBox, StringLookup.A4K10ZfUtj(39180), CallType.Get), StringLookup.A4K10ZfUtj(41070), CallType.Get) > 0, True, False))
            End If

        End If

    End Sub

End Class
End Namespace
