' Shared Windows Forms helpers that form code calls through late binding: many parameters are
' typed Object, so member calls such as .Controls, .Nodes or .Rtf are resolved at run time and
' fail only when they execute. Control lookup walks the Controls tree depth-first. The list view
' helpers work as a pair: TryAddListViewGroup creates a group and FillListViewItem adds striped
' items into it, both advancing the same ByRef row counter. The tree view helpers recursively
' check nodes, find them, or collect checked ones by FullPath. Failures are reported through
' Fcn_Mensajes or an Opc_Funciones record instead of being thrown, except where a method has no
' Try block.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Crypto

Namespace FormHelpers
    Module WinFormsHelpers
        '_#_
        Public Function FindControlInChildren(ByVal Controls As Object, ByVal Name_Control As Object) As Control
            '---
            Dim frmControl As Control
            '---
            Try
                '--- Esto Encuentra un control por su nombre
                For Each frmControl In Controls.Controls
                    ' Only the children of the given container are searched, never the container
                    ' itself; each child's subtree goes depth-first through Fcn_FindControl_Name,
                    ' and the first match in Controls order wins. Any exception, such as a
                    ' late-bound failure when the argument has no Controls member, is swallowed
                    ' and the function falls through to Nothing.
                    Dim frmControlFind As Control = Fcn_FindControl_Name(frmControl, Name_Control)
                    If (frmControlFind IsNot Nothing) Then
                        Return frmControlFind
                    End If
                Next
            Catch ex As System.Threading.ThreadAbortException
            Catch ex As Exception
            End Try
            '---
            Return Nothing 'si el control no existe
            '---
        End Function

        '_#_
        Public Function Fcn_FindControl_Name(ByVal Controls As Object, ByVal Name_Control As Object) As Control
            '---
            Dim frmControl As Control
            '---
            If (Controls.Name = Name_Control) Then 'Comparar Caja
                '---
                Return Controls
                '---
            End If
            '---
            Try
                '--- Esto Encuentra un control por su nombre
                For Each frmControl In Controls.Controls
                    '---
                    Dim frmControlFind As Control = Fcn_FindControl_Name(frmControl, Name_Control)
                    ' Fcn_FindControl_Name tests a control's own Name before its children, so a
                    ' parent with the searched name shadows its descendants; a Nothing result from
                    ' a child means keep looking, so siblings are tried in order.
                    If (frmControlFind IsNot Nothing) Then
                        Return frmControlFind
                    End If
                    '---
                Next
            Catch ex As System.Threading.ThreadAbortException
            Catch ex As Exception
            End Try
            '--- Entonces su control no fue encontrado
            Return Nothing
            '---
        End Function

        '_#_
        Public Function CopyListViewItems(ByRef LstV_Cargue As ListView, ByRef LstV_Cargue_Click As ListView) As Boolean
            ' ListView.Clear removes the target's columns as well as its items. Each source item
            ' is cloned because a ListViewItem can belong to only one ListView. There is no Try
            ' block, so failures propagate and True is the only value returned.
            LstV_Cargue_Click.Clear()
            ' Layout is suspended after Clear so the adds below are batched until ResumeLayout.
            LstV_Cargue_Click.SuspendLayout()
            '---
            For Each ChRec2 As ListViewItem In LstV_Cargue.Items
                '---
                LstV_Cargue_Click.Items.Add(ChRec2.Clone)
                '---
            Next
            '---
            LstV_Cargue_Click.Visible = True
            LstV_Cargue_Click.ResumeLayout()
            '---
            Return True
            '---
        End Function

        '_#_
        Public Function TryAddListViewGroup(ByVal NroReg As Integer, ByRef GrpColumn As ListViewGroup, ByRef LstV_Cargue As ListView, ByVal NomMod As Object, ByVal Txt_TitPrinc As Object, ByRef Cnt_Reg As Integer) As Boolean
            Try
                ' Groups.Add(key, header) returns the new group, handed back through ByRef
                ' GrpColumn so FillListViewItem can place items in it; when the same Cnt_Reg is
                ' passed to both, the group counts as a row and shifts the stripe colour of the
                ' items that follow.
                GrpColumn = LstV_Cargue.Groups.Add(NomMod, Txt_TitPrinc)
                '---
                Cnt_Reg = Cnt_Reg + 1
                '---
            Catch ex As Exception
                ' The exception's HRESULT goes into the detailed message next to the full
                ' exception text.
                Dim ErrHand As Integer = Marshal.GetHRForException(ex)
                Dim NomModCar As String
                '---
                TryAddListViewGroup = False
                '---
                NomModCar = "No se pudo generar el grupo, error en el Nro: " & NomMod
                ' NroReg = 1 selects the modification wording; any other value keeps the default
                ' text.
                If (NroReg = 1) Then
                    NomModCar = "No se pudo generar el grupo, error en modificación Nro: " & NomMod
                End If
                '---
                Call Fcn_Mensajes(NomModCar, NomModCar & "," & ErrHand & "." & ex.ToString, TipoMsg.Err, Nothing, Nothing, Nothing)
                ' Exit Function returns the False assigned above.
                Exit Function
                '---
            End Try
            '---
            Return True
            '---
        End Function

        '_#_
        Public Function FillListViewItem(ByVal NroReg As Integer, ByVal GrpColumn As Object, ByRef LstV_Cargue As ListView, ByVal NomMod As Object, ByVal Dvl_Num As Object, ByVal TxtTag As Object, ByVal ImgVw As Integer, ByVal TxtIdent As Object, ByVal PropCarViewNom As Object, ByVal PropCarViewPre As Object, ByRef Cnt_Reg As Integer) As Boolean
            '---
            Try
                '---
                Dim LstItem As ListViewItem = New ListViewItem()
                ' This replaces the item built on the previous line with one bound to GrpColumn;
                ' if GrpColumn holds something other than a ListViewGroup, CType throws and the
                ' Catch reports it.
                LstItem = New ListViewItem(CType(GrpColumn, ListViewGroup))
                '---
                If (ImgVw > 0) Then
                    ' Only positive indexes are assigned, so image 0 cannot be chosen here and the
                    ' item keeps its default index.
                    LstItem.ImageIndex = ImgVw
                End If
                '---
                LstItem.BackColor = IIf((Cnt_Reg Mod 2) <> 0, Color.White, Color.WhiteSmoke)
                '---
                LstItem.Tag = TxtTag
                ' The stripe colour above uses the counter's parity before it is incremented:
                ' Cnt_Reg 0 gives WhiteSmoke, 1 gives White. Name is the key used by the
                ' ListView's keyed item lookups.
                LstItem.Name = Dvl_Num
                LstItem.Text = NomMod
                '---
                If (CStr(TxtIdent).Length > 0) Then
                    ' CStr of Nothing yields Nothing, so a Nothing TxtIdent or PropCarViewNom
                    ' throws on .Length and the item is reported as failed; an empty string just
                    ' skips that step.
                    LstItem.SubItems.Add(TxtIdent)
                End If
                '---
                If (CStr(PropCarViewNom).Length > 0) Then
                    ' Fcn_RecConcatLecListView receives the item before it is inserted into
                    ' LstV_Cargue, together with '|' as the separator character.
                    Call Fcn_RecConcatLecListView(NroReg, "|"c, LstItem, PropCarViewNom, PropCarViewPre)
                End If
                '---
                LstV_Cargue.Items.Add(LstItem)
                '---
                Cnt_Reg = Cnt_Reg + 1
                '---
            Catch ex As Exception
                ' Reaching here skips the Cnt_Reg increment, so a failed item does not change the
                ' colour alternation of later rows.
                Dim ErrHand As Integer = Marshal.GetHRForException(ex)
                Dim NomModCar As String
                '---
                FillListViewItem = False
                '---
                NomModCar = "No se pudo generar el item de cargue, error en el Nro: " & NomMod
                ' NroReg = 1 switches the wording as in TryAddListViewGroup; the function then
                ' exits returning False.
                If (NroReg = 1) Then
                    NomModCar = "No se pudo generar el item de cargue, error en modificación Nro: " & NomMod
                End If
                '---
                Call Fcn_Mensajes(NomModCar, NomModCar & "," & ErrHand & "." & ex.ToString, TipoMsg.Err, Nothing, Nothing, Nothing)
                Exit Function
                '---
            End Try
            '---
            Return True
            '---
        End Function

        '_#_
        Public Function ChooseRichTextFile(ByVal Dlg_SELC As Object, ByVal RchTxt_SELC As Object) As Boolean
            ' The dialog's FileName is saved and blanked so it opens without a preselected name,
            ' then restored; DefaultExt and Filter are set only for this call and afterwards reset
            ' to empty rather than to their earlier values. OK returns True even when no
            ' RichTextBox was passed, and Cancel returns False.
            ChooseRichTextFile = False
            '---
            Dim FileName As String = Dlg_SELC.FileName
            '---
            Dlg_SELC.FileName = ""
            '---
            Dlg_SELC.DefaultExt = "*.rtf*"
            Dlg_SELC.Filter = "Files Editor (*.rtf)|*.rtf"
            '---
            If (Dlg_SELC.ShowDialog() = DialogResult.OK) Then
                ChooseRichTextFile = True
                '---
                If (RchTxt_SELC Is Nothing = False) Then
                    ' LoadFile with RichText expects RTF content and replaces everything in the
                    ' box.
                    RchTxt_SELC.LoadFile(Dlg_SELC.FileName, RichTextBoxStreamType.RichText)
                End If
            End If
            '---
            Dlg_SELC.FileName = FileName
            Dlg_SELC.DefaultExt = ""
            Dlg_SELC.Filter = ""
            '---
            Return ChooseRichTextFile
            '---
        End Function

        '_#_
        Public Function WriteReportToRichTextBox(ByVal NroReg As Integer, ByVal ObjRchTxt As Object, ByVal TxtAdd As Object, ByVal ObjOpc As Object, ByVal BoolFormat As Boolean, ByVal Bool_NextLine As Boolean, ByVal Bool_iniValErrLine As Boolean, ByVal Bool_SelInicio As Boolean, ByRef opc_Fcn As Opc_Funciones) As Boolean
            ' The time is captured once at entry and used for the optional timestamp header.
            Dim DatIni As Date = Now
            '---
            Call Fcn_OpcFcnInit(opc_Fcn)
            '---
            Try
                ' A Nothing target makes the function do nothing and return True. The steps run in
                ' a fixed order (timestamp header, added text, line separator, then caret and
                ' scroll) so the caret placement sees the final content.
                If (ObjRchTxt Is Nothing = False) Then
                    ' Every later member call goes late bound to whatever Fcn_ObtenerControl
                    ' returns, not to the object passed in.
                    ObjRchTxt = Cls_Codificacion.ControlHelper.Fcn_ObtenerControl(ObjRchTxt, Nothing)
                    '--- *Invoke a RichTextBox
                    If (BoolFormat = True) Then
                        ' The timestamp is appended as plain text, followed by Separador_Nodo.
                        ObjRchTxt.Text = ObjRchTxt.Text & DatIni.ToString & Separador_Nodo
                    End If
                    '---
                    If (TxtAdd Is Nothing = False) Then
                        If (Bool_iniValErrLine = True) Then
                            Try
                                ' Assigning Rtf replaces the whole content, including any
                                ' timestamp added just above; RichTextBox throws when the string
                                ' is not valid RTF.
                                ObjRchTxt.Rtf = TxtAdd
                                '---
                            Catch ex As Exception
                                ' For non-RTF input the box is emptied and the string is appended
                                ' as plain text, so the content still ends up as TxtAdd alone.
                                ObjRchTxt.Rtf = ""
                                ObjRchTxt.AppendText(TxtAdd)
                            End Try
                        Else
                            '---
                            ObjRchTxt.Text = ObjRchTxt.Text & TxtAdd
                            '---
                        End If
                        '---
                    End If
                    '---
                    If (Bool_NextLine = True) Then
                        ' AppendText keeps the formatting of RTF loaded above.
                        ObjRchTxt.AppendText(Separador_Nodo)
                        '---
                    End If
                    '---
                    If (Bool_SelInicio = True) Then
                        ' A caret at 0 followed by ScrollToCaret shows the top of the text.
                        ObjRchTxt.SelectionStart = 0
                    Else
                        ' The caret at TextLength makes the view follow the newest text; Update
                        ' then repaints the box immediately.
                        ObjRchTxt.SelectionStart = ObjRchTxt.TextLength
                    End If
                    '---
                    ObjRchTxt.ScrollToCaret()
                    '---
                    ObjRchTxt.Update()
                    '---
                End If
                '---
            Catch ex As Exception
                ' The failure returns False, with opc_Fcn.ErrorFcn set and the details in
                ' opc_Fcn.ErrorMensaje and ErrorMensajesObj.
                Dim ErrHand As Integer = Marshal.GetHRForException(ex)
                '---
                opc_Fcn.ErrorFcn = True
                opc_Fcn.ErrorMensaje = "Error Al Actualizar la descripción"
                If (NroReg = 1) Then
                    opc_Fcn.ErrorMensaje = "Error Al Actualizar la descripción en modificación"
                End If
                ' The final message is the base text, ", Nro: ", the HRESULT, ".", and the full
                ' exception text.
                opc_Fcn.ErrorMensaje = opc_Fcn.ErrorMensaje & ", Nro: " & ErrHand & "." & ex.ToString()
                '---
                If (opc_Fcn.ErrorMensajesObj Is Nothing = False) Then
                    ' The message is also appended to the optional display control.
                    opc_Fcn.ErrorMensajesObj.Text = opc_Fcn.ErrorMensajesObj.Text & opc_Fcn.ErrorMensaje
                    '--- **hace que el texto se visualice
                    opc_Fcn.ErrorMensajesObj.Update()
                End If
                Return False
                '---
            End Try
            '---
            Return True
            '---
        End Function

        '_#_
        Public Function ValidateTreeView(ByRef TvrPers As TreeView, ByVal TxtIdent As Object, ByVal TxtNombre As Object, ByVal TxtRepresentante As Object) As Boolean
            Dim Cad_Msg As String = Nothing
            '---
            If (Cad_Msg <> "") Then
                Call Fcn_Mensajes(Cad_Msg, "", TipoMsg.Err, Nothing, Nothing, Nothing)
            End If
            '---
            Return True
            '---
        End Function

        '_#_
        Public Sub EnableDoubleBuffering(ByVal TrV_TreeView As Object)
            ' DoubleBuffered is a protected Control property, so it is reached by reflection with
            ' NonPublic and Instance; turning it on reduces flicker when the tree repaints.
            TrV_TreeView.GetType().GetProperty(
              "DoubleBuffered", Reflection.BindingFlags.Instance _
                Or Reflection.BindingFlags.NonPublic).SetValue(
               TrV_TreeView, True, Nothing)
        End Sub

        '_#_
        Public Sub CheckTreeNodes(ByVal TypOpc As Integer, ByVal TvrCHldrm As Object, ByVal JckbMarcar As Boolean)
            ' Every node below the given root gets the same Checked value, parent before children,
            ' while the root itself is left unchanged. A TreeView or a TreeNode both work, since
            ' each exposes Nodes.
            Try
                '---
                For Each ChildRecNode1 As TreeNode In TvrCHldrm.Nodes
                    ChildRecNode1.Checked = JckbMarcar
                    '---
                    If (ChildRecNode1.Nodes.Count > 0) Then
                        ' A failure deeper down is reported by that inner call's own Catch; that
                        ' subtree's loop stops while the outer loops carry on.
                        Call CheckTreeNodes(TypOpc, ChildRecNode1, JckbMarcar)
                    End If
                    '---
                Next
            Catch ex As Exception
                Dim ErrHand As Integer = Marshal.GetHRForException(ex)
                Dim TxtMsg As String
                '---
                TxtMsg = "No se pudo recorrer: " & TvrCHldrm.Text
                ' TypOpc 1 selects the modification wording, as NroReg does in the list view
                ' helpers.
                If (TypOpc = 1) Then
                    TxtMsg = "No se pudo recorrer en modificación: " & TvrCHldrm.Text
                End If
                '---
                Call Fcn_Mensajes(TxtMsg, TxtMsg & "," & ErrHand & "." & ex.ToString(), TipoMsg.Err, Nothing, Nothing, Nothing)
                '---
            End Try
            '---
        End Sub

        '_#_
        Public Function Fcn_RecorrerNodosSel(ByVal TypOpc As Integer, ByVal TvrCHldrm As Object, ByRef cad_Url As String) As Boolean
            ' This is a pre-order search for the first checked node: its FullPath is returned in
            ' cad_Url with True, and a checked node's children are not searched. Each recursive
            ' call resets cad_Url first, so a tree with no checked node ends with an empty cad_Url
            ' and False. Example: with A unchecked and its child B checked, cad_Url becomes A, the
            ' TreeView's PathSeparator, then B.
            Dim TvrChildNode As TreeNode
            '---
            cad_Url = ""
            '---
            If (TvrCHldrm.Nodes.Count = 0) Then
                Return False
            End If
            '---
            For Each TvrChildNode In TvrCHldrm.Nodes
                If (TvrChildNode.Checked = True) Then
                    cad_Url = TvrChildNode.FullPath
                    '---
                    If (TypOpc = 0) Then
                        ' TypOpc 0 and 1 each show a fixed notice before returning; other values
                        ' show nothing.
                        Fcn_Mensajes("Mensaje Llamada Consulta", "", 1, Nothing, Nothing, Nothing)
                    End If
                    If (TypOpc = 1) Then
                        Fcn_Mensajes("No Disponible, Mensaje Llamada Update", "", 1, Nothing, Nothing, Nothing)
                    End If
                    '---
                    Return True
                Else
                    ' An unchecked node's subtree is searched before its next sibling, so the
                    ' first checked node in pre-order wins.
                    If (Fcn_RecorrerNodosSel(TypOpc, TvrChildNode, cad_Url) = True) Then
                        Return True
                    End If
                End If
                '---
            Next
            '---
            Return False
            '---
        End Function

        '_#_
        Public Sub CollectNodePaths(ByVal TypOpc As Integer, ByVal TvrCHldrm As Object, ByRef i As Integer, ByRef arrUrl1() As String)
            ' The FullPath of every checked node is collected in pre-order, including checked
            ' nodes nested under other checked nodes. i is the running count, shared across the
            ' recursion through ByRef, and arrUrl1 grows with it.
            Dim TvrChildNode As TreeNode
            Dim TxtRutLoc As String
            '---
            TxtRutLoc = ""
            '---
            If (TvrCHldrm.Nodes.Count > 0) Then
                '---
                For Each TvrChildNode In TvrCHldrm.Nodes
                    If (TvrChildNode.Checked = True) Then
                        TxtRutLoc = TvrChildNode.FullPath
                        ' Separador_Nodo is swapped for Val_Separador; ValidateCheckedNodes builds
                        ' the same form but with a trailing Val_Separador.
                        TxtRutLoc = TxtRutLoc.Replace(Separador_Nodo, "" & Val_Separador & "")
                        '---
                        i = i + 1
                        '---
                        ReDim Preserve arrUrl1(i)
                        ' ReDim Preserve arrUrl1(i) sets the upper bound to i while the path goes
                        ' to i - 1, so the last slot stays Nothing. Example: starting from i = 0,
                        ' two checked nodes give i = 2 and three elements: two paths and a
                        ' trailing Nothing.
                        arrUrl1(i - 1) = TxtRutLoc
                        '---
                        If (TypOpc = 0) Then
                            ' These are the same TypOpc notices as in Fcn_RecorrerNodosSel, shown
                            ' once per collected node.
                            Fcn_Mensajes("Mensaje Llamada Consulta", "", 1, Nothing, Nothing, Nothing)
                        End If
                        If (TypOpc = 1) Then
                            Fcn_Mensajes("No Disponible, Mensaje Llamada Update", "", 1, Nothing, Nothing, Nothing)
                        End If
                        '---
                    End If
                    '---
                    Call CollectNodePaths(TypOpc, TvrChildNode, i, arrUrl1)
                    '---
                Next
                '---
            End If
            '---
        End Sub

        '_#_
        Public Function ValidateCheckedNodes(ByVal TypOpc As Integer, ByVal TvrCHldrm As Object, ByVal Dts_Opc As Object, ByRef i As Integer) As Boolean
            ' The function checks the first node whose path matches Dts_Opc and returns True; i
            ' rises by one per successful search. The match ignores case because Dts_Opc is
            ' lowercased here and passed down already lowercased.
            Dim TvrChildNode As TreeNode
            Dim DvlRecVer As Boolean = False
            '---
            If (TvrCHldrm.Nodes.Count = 0) Then
                Return False
            End If
            '---
            Dts_Opc = CStr(Dts_Opc).ToLower()
            '---
            For Each TvrChildNode In TvrCHldrm.Nodes
                ' The candidate is the lowercased FullPath with Val_Separador appended and
                ' Separador_Nodo replaced by Val_Separador, so Dts_Opc is expected in that
                ' trailing-separator form.
                If ((TvrChildNode.FullPath.ToLower() & Val_Separador).Replace(Separador_Nodo, Val_Separador) = CStr(Dts_Opc)) Then
                    TvrChildNode.Checked = True 'Esto marca el registro encontrado
                    '---
                    i = i + 1
                    '---
                    If (TypOpc = 0) Then
                        Fcn_Mensajes("Mensaje Llamada Consulta", "", 1, Nothing, Nothing, Nothing)
                    End If
                    If (TypOpc = 1) Then
                        Fcn_Mensajes("No Disponible, Mensaje Llamada Update", "", 1, Nothing, Nothing, Nothing)
                    End If
                    '---
                    DvlRecVer = True
                    Return DvlRecVer
                End If
                '---
                DvlRecVer = ValidateCheckedNodes(TypOpc, TvrChildNode, Dts_Opc, i)
                '---
                If (DvlRecVer = True) Then
                    ' A match anywhere in a child's subtree stops the loop, so later siblings are
                    ' not visited.
                    Return DvlRecVer
                End If
            Next
            '---
            Return DvlRecVer
            '---
        End Function

        '_#_
        Public Sub SetNodesChecked(ByVal TvrCHldrm As Object, ByVal JckbMarcar As Boolean)
            ' This is the same pre-order walk as CheckTreeNodes but without a Try block, so an
            ' exception from any node propagates to the caller and leaves the remaining nodes
            ' unchanged.
            Dim ChildRecNode As TreeNode
            '---
            For Each ChildRecNode In TvrCHldrm.Nodes
                ChildRecNode.Checked = JckbMarcar
                '---
                If (ChildRecNode.Nodes.Count > 0) Then
                    Call SetNodesChecked(ChildRecNode, JckbMarcar)
                End If
                '---
            Next
            '---
        End Sub
    End Module
End Namespace
