' Handles the form's language, source and conversion events by reading and writing combo boxes and
' rich text boxes through late binding, where each member name is fetched from
' StringResources.StringLookup by key. Every control is reached by passing its getter's result
' through ControlHost.Invoke. The form's _encode object and AppContext.AppConfig.ModeHolder hold
' the state these handlers keep in step with the combos. A conversion request first adjusts the
' origin, destination and action combos, then goes through PrepareEditor, which clears both
' editors, writes the new action and ends by calling Fcn_Iniciar.
Namespace Crypto
Partial Public Class Frm_Codifica
    Inherits Form

    Private Sub OnLanguageChanged(sender As Object, e As EventArgs)
        ' The stored language is compared with the language combo's value read through the member
        ' looked up as 39022. Only when they differ is the language reapplied, so picking the same
        ' language again does nothing. SelectedLanguage is written before InitializeLanguage runs,
        ' and _encode.Idioma is read from CurrentLanguage only after that call. ApplyModeLayout
        ' and Fcn_Estado then run with the new language already in place.
        If Operators.ConditionalCompareObjectNotEqual(AppContext.AppConfig.ModeHolder.SelectedLanguage, NewLateBinding.LateGet(ControlHost.Invoke(GetOpcCodConfIdiomaComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), False) Then
            AppContext.AppConfig.ModeHolder.SelectedLanguage = Conversions.ToInteger(NewLateBinding.LateGet(ControlHost.Invoke(GetOpcCodConfIdiomaComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing))
            InitializeLanguage()
            _encode.Idioma = AppContext.AppConfig.ModeHolder.CurrentLanguage
            ApplyModeLayout()
            Fcn_Estado()
        End If
    End Sub

    ''' <summary>
    ''' Resets the origin choice to 0 in _encode first, then copies that value into the origin
    ''' combo, so both hold the same value. It then calls the member looked up as 29798 on that
    ''' combo.
    ''' </summary>
    Private Sub OnSourceSelected(sender As Object, e As EventArgs)
        _encode.InfoOrigen = 0
        NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {_encode.InfoOrigen}, Nothing, Nothing, False, True)
        NewLateBinding.LateCall(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
    End Sub

    ''' <summary>
    ''' Runs three checks in a fixed order, and each later check reads the combo values the earlier
    ''' ones may have written. For example, with action 0, origin 2 and a DefaultOrigin of 1, the
    ''' first block sets origin to 1. The second block then sets origin 0 and destination 1.
    ''' </summary>
    Private Sub OnConversionRequested(sender As Object, e As EventArgs)
        ' An origin of 2 is replaced by AppConfig.PathSettings.DefaultOrigin. This block writes
        ' only the combo and leaves _encode.InfoOrigen as it was.
        If Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), CType(2, Cls_Codificacion.Cls_Codificar_General.InfoOri), False) Then
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {AppContext.AppConfig.PathSettings.DefaultOrigin}, Nothing, Nothing, False, True)
            NewLateBinding.LateCall(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
        End If
        ' AndObject does not short-circuit, so both combos are read even when the first comparison
        ' fails. The pair action 0 with origin 1 is turned into origin 0 with destination 1, with
        ' _encode set before each combo.
        If Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), CType(0, Cls_Codificacion.Cls_Codificar_General.InfoAcc), False), Operators.CompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), CType(1, Cls_Codificacion.Cls_Codificar_General.InfoOri), False))) Then
            _encode.InfoOrigen = 0
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {_encode.InfoOrigen}, Nothing, Nothing, False, True)
            NewLateBinding.LateCall(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
            _encode.InfoDestino = 1
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {_encode.InfoDestino}, Nothing, Nothing, False, True)
            NewLateBinding.LateCall(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
        End If
        ' Mirror of the block above: the pair action 1 with destination 1 becomes origin 1 with
        ' destination 0. It runs after that block and so sees any destination it just wrote.
        If Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), CType(1, Cls_Codificacion.Cls_Codificar_General.InfoAcc), False), Operators.CompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), CType(1, Cls_Codificacion.Cls_Codificar_General.InfoDes), False))) Then
            _encode.InfoOrigen = 1
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {_encode.InfoOrigen}, Nothing, Nothing, False, True)
            NewLateBinding.LateCall(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
            _encode.InfoDestino = 0
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {_encode.InfoDestino}, Nothing, Nothing, False, True)
            NewLateBinding.LateCall(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
        End If
        ' The combos are settled before the editors are reset. PrepareEditor then flips the action
        ' based on the values left here.
        PrepareEditor(CType(ControlHost.Invoke(GetDestinoRichTextBox(Me), Nothing), System.Windows.Forms.RichTextBox))
    End Sub

    ''' <summary>
    ''' Passes mode 0 to ApplyTextFormat, so only the steps shared by every mode are applied to the
    ''' given editor. It then empties the origin editor and toggles the action.
    ''' </summary>
    Private Sub PrepareEditor(editor As System.Windows.Forms.RichTextBox)
        ApplyTextFormat(CType(ControlHost.Invoke(editor, Nothing), System.Windows.Forms.RichTextBox), 0)
        ' Writes an empty string to the origin editor through the member looked up as 39180, the
        ' same member the destination editor is cleared with further down.
        NewLateBinding.LateSetComplex(ControlHost.Invoke(GetOrigenRichTextBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39180), New Object() {""}, Nothing, Nothing, False, True)
        ' The origin box is passed here without ControlHost.Invoke, because ClearSelection applies
        ' that call itself.
        ClearSelection(CType(GetOrigenRichTextBox(Me), System.Windows.Forms.RichTextBox))
        NewLateBinding.LateCall(ControlHost.Invoke(GetOrigenRichTextBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
        ' Action toggle: 0 becomes 1 and any other value becomes 0. For example, 1 gives 0 and 2
        ' also gives 0. The result is stored in _encode and then pushed back to the action combo.
        _encode.InfoAccion = Conversions.ToInteger(IIf(Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), 0, False), 1, 0))
        NewLateBinding.LateSetComplex(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {_encode.InfoAccion}, Nothing, Nothing, False, True)
        NewLateBinding.LateCall(ControlHost.Invoke(GetInfoAccionComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
        NewLateBinding.LateSetComplex(ControlHost.Invoke(GetDestinoRichTextBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39180), New Object() {""}, Nothing, Nothing, False, True)
        NewLateBinding.LateCall(ControlHost.Invoke(GetDestinoRichTextBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
        ' Fcn_Iniciar runs last, after both editors are emptied and the action is rewritten.
        Fcn_Iniciar()
    End Sub

    ''' <summary>
    ''' Mode 1 works on the origin side and mode 2 on the destination side. Any other mode, 0
    ''' included, skips to the three steps that end the method.
    ''' </summary>
    Private Sub ApplyTextFormat(editor As System.Windows.Forms.RichTextBox, mode As Integer)
        Dim tRText As Object
        tRText = ControlHost.Invoke(editor, Nothing)
        ' Or evaluates both comparisons; modes 1 and 2 both set the member looked up as 40002 to 0
        ' before the side-specific step.
        If mode = 1 Or mode = 2 Then
            NewLateBinding.LateSet(tRText, Nothing, StringResources.StringLookup.GetString(40002), New Object() {0}, Nothing, Nothing)
        End If
        If mode = 1 Then
            ' IIf evaluates both branches, so both late-bound reads run whichever branch the
            ' origin combo selects. The chosen value is written to the member looked up as 40034.
            ' It reads member 41070 of either member 30062 or member 39180 of the editor.
            NewLateBinding.LateSet(tRText, Nothing, StringResources.StringLookup.GetString(40034), New Object() {IIf(Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoOriComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), CType(0, Cls_Codificacion.Cls_Codificar_General.InfoDes), False), NewLateBinding.LateGet(NewLateBinding.LateGet(tRText, Nothing, StringResources.StringLookup.GetString(30062), New Object() {}, Nothing, Nothing, Nothing), Nothing, StringResources.StringLookup.GetString(41070), New Object() {}, Nothing, Nothing, Nothing), NewLateBinding.LateGet(NewLateBinding.LateGet(tRText, Nothing, StringResources.StringLookup.GetString(39180), New Object() {}, Nothing, Nothing, Nothing), Nothing, StringResources.StringLookup.GetString(41070), New Object() {}, Nothing, Nothing, Nothing))}, Nothing, Nothing)
            ' The origin delete button's member 40068 is set to True only when the value just
            ' written to 40034 is greater than 0.
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetOrigenDeleteSelectedButton(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {IIf(Operators.ConditionalCompareObjectGreater(NewLateBinding.LateGet(tRText, Nothing, StringResources.StringLookup.GetString(40034), New Object() {}, Nothing, Nothing, Nothing), 0, False), True, False)}, Nothing, Nothing, False, True)
        ElseIf mode = 2 Then
            ' Same step as mode 1, but the branch is chosen by the destination combo instead of
            ' the origin combo.
            NewLateBinding.LateSet(tRText, Nothing, StringResources.StringLookup.GetString(40034), New Object() {IIf(Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(ControlHost.Invoke(GetInfoDesComboBox(Me), Nothing), Nothing, StringResources.StringLookup.GetString(39022), New Object() {}, Nothing, Nothing, Nothing), CType(0, Cls_Codificacion.Cls_Codificar_General.InfoDes), False), NewLateBinding.LateGet(NewLateBinding.LateGet(tRText, Nothing, StringResources.StringLookup.GetString(30062), New Object() {}, Nothing, Nothing, Nothing), Nothing, StringResources.StringLookup.GetString(41070), New Object() {}, Nothing, Nothing, Nothing), NewLateBinding.LateGet(NewLateBinding.LateGet(tRText, Nothing, StringResources.StringLookup.GetString(39180), New Object() {}, Nothing, Nothing, Nothing), Nothing, StringResources.StringLookup.GetString(41070), New Object() {}, Nothing, Nothing, Nothing))}, Nothing, Nothing)
            ' Drives the destination delete button from the same greater-than-zero test.
            NewLateBinding.LateSetComplex(ControlHost.Invoke(GetDestinoDeleteSelectedButton(Me), Nothing), Nothing, StringResources.StringLookup.GetString(40068), New Object() {IIf(Operators.ConditionalCompareObjectGreater(NewLateBinding.LateGet(tRText, Nothing, StringResources.StringLookup.GetString(40034), New Object() {}, Nothing, Nothing, Nothing), 0, False), True, False)}, Nothing, Nothing, False, True)
        End If
        ' These three steps run for every mode: color Blue goes to the member looked up as 41086,
        ' then members 41118 and 41140 are called in that order.
        NewLateBinding.LateSet(tRText, Nothing, StringResources.StringLookup.GetString(41086), New Object() {Color.Blue}, Nothing, Nothing)
        NewLateBinding.LateCall(tRText, Nothing, StringResources.StringLookup.GetString(41118), New Object() {}, Nothing, Nothing, Nothing, True)
        NewLateBinding.LateCall(tRText, Nothing, StringResources.StringLookup.GetString(41140), New Object() {}, Nothing, Nothing, Nothing, True)
    End Sub

    ''' <summary>
    ''' Resolves the editor once through ControlHost.Invoke. It then calls the members looked up as
    ''' 41152 and 29798 on it, in that order.
    ''' </summary>
    Private Sub ClearSelection(editor As System.Windows.Forms.RichTextBox)
        Dim target As Object = ControlHost.Invoke(editor, Nothing)
        NewLateBinding.LateCall(target, Nothing, StringResources.StringLookup.GetString(41152), New Object() {}, Nothing, Nothing, Nothing, True)
        NewLateBinding.LateCall(target, Nothing, StringResources.StringLookup.GetString(29798), New Object() {}, Nothing, Nothing, Nothing, True)
    End Sub

End Class
End Namespace
