' Helpers for WinForms controls: finding a control by name, copying and filling ListViews, loading
' and appending RichTextBox text, turning on DataGridView double buffering, and checking or
' collecting TreeView nodes. The control search and the tree routines recurse depth-first over
' child collections and stop at the first match where they return a single result. The ListView
' add routines report failure through Mdl_General.Fcn_Mensajes and return False. They increment
' their ByRef counters only on success, so callers can carry a counter across many calls.
' AppendLogToRichTextBox reports its errors through the ByRef Opc_Funciones record instead.
Imports Cls_Codificacion

Namespace WinFormsHelpers

Module UiHelpers

#Region "SubRutinas y funciones para GUI-WnF"

#Region "Rutinas para Manejo de forma y controles"

    ''' <summary>
    ''' Obtiene un Control de Forma de su Nombre 
    ''' </summary>
    Public Function FindControlInForm(ByVal frm As Form, ByVal name As String) As Control
        ' Only the form's direct children start a search, and the form's own name is never
        ' compared. Any exception ends the search, and the function then returns Nothing.
        Try
            For Each ctrl As Control In frm.Controls
                Dim result As Control = FindControlByName(ctrl, name)
                If result IsNot Nothing Then Return result
            Next
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Procedimento Recursivo para encontrar un Control por su Nombre
    ''' </summary>
    Public Function FindControlByName(ByVal ctrl As Control, ByVal name As String) As Control
        ' The control itself is tested before its children, so the search is pre-order depth-first
        ' and returns the first match in Controls order.
        If ctrl.Name = name Then
            Return ctrl
        Else
            Try
                For Each Child As Control In ctrl.Controls
                    Dim result As Control = FindControlByName(Child, name)
                    If result IsNot Nothing Then Return result
                Next
            Catch ex As Threading.ThreadAbortException
            Catch ex As Exception
            End Try
        End If
        Return Nothing
    End Function

#End Region

#Region "Estructura de ListView"

    Public Function CopyListViewItems(ByRef xLv_Origen As ListView, ByRef xLV As ListView) As Boolean
        ' ListView.Clear removes columns as well as items, so the target keeps none of its own
        ' columns.
        xLV.Clear()
        xLV.SuspendLayout()
        For Each xLw_Item As ListViewItem In xLv_Origen.Items
            ' Each item is cloned because a ListViewItem can belong to only one ListView at a
            ' time.
            xLV.Items.Add(xLw_Item.Clone)
        Next
        xLV.Visible = True
        xLV.ResumeLayout()
        Return True
    End Function

    Public Function TryAddListViewGroup(ByVal accion As Integer, ByRef LstvWGroup As ListViewGroup, ByRef LswLstView1 As ListView, ByVal Name As String, ByVal Text As String, ByRef Grupo As Integer) As Boolean
        Dim Resultado As Boolean = True
        Try
            ' Groups.Add(key, header) returns the new group through the ByRef argument. Grupo
            ' increments only when this line succeeds.
            LstvWGroup = LswLstView1.Groups.Add(Name, Text)
            Grupo += 1
        Catch ex As Exception
            Dim HRLastError As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(ex)
            Resultado = False
            Dim xMsg As String = ("Ha Ocurrido un Error en La Rutina [Fcn_listView_AddGrupo] al intentar cargar la lista de Grupo:" + Name)
            ' An accion of 1 only swaps in the alternate message wording. Any other value keeps
            ' the first text.
            If accion = 1 Then xMsg = "Ha occurido un error en la rutina de [Fcn_listView_AddGrupo] cuando intentando a cargar la lista de el Grupo:" + Name
            Mdl_General.Fcn_Mensajes(xMsg, xMsg + " :: Error ( " & HRLastError & " ): " & vbCrLf + ex.ToString, 6, Nothing, Nothing, Nothing)
        End Try
        Return Resultado
    End Function

    Public Function TryAddListViewItem(ByVal accion As Integer, ByVal LstvWGroup As ListViewGroup, ByRef LswLstView1 As ListView, ByVal Name As String, ByVal CampoName As String, ByVal Text As String, ByVal img As Integer, ByVal aux1 As String, ByVal CampoSeparador As String, ByVal CharSeparador As String, ByRef Contador As Integer) As Boolean
        Dim Resultado As Boolean = True
        Try
            Dim Item As New ListViewItem
            ' This replaces the item built on the line above, so the new item belongs to
            ' LstvWGroup.
            Item = New ListViewItem(LstvWGroup)
            ' Only an img greater than zero is applied, so index 0 is never set by this routine.
            If img > 0 Then Item.ImageIndex = img
            ' Stripes rows by the running counter. Contador 0 gives WhiteSmoke, 1 gives White, 2
            ' gives WhiteSmoke again.
            Item.BackColor = IIf(Contador Mod 2 <> 0, Color.White, Color.WhiteSmoke)
            ' The values are stored crosswise: Tag holds Text, Name holds CampoName, and the
            ' visible Text holds Name.
            Item.Tag = Text
            Item.Name = CampoName
            Item.Text = Name
            ' If aux1 is Nothing, .Length throws here, and the catch makes the function return
            ' False.
            If aux1.Length > 0 Then Item.SubItems.Add(aux1)
            If CampoSeparador.Length > 0 Then Mdl_Cadenas.Fcn_RecConcatLecListView(accion, "|"c, Item, CampoSeparador, CharSeparador)
            LswLstView1.Items.Add(Item)
            ' The counter advances only after the item is added, which keeps the striping in step
            ' with the rows actually added.
            Contador += 1
        Catch ex As Exception
            Dim HRLastError As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(ex)
            Resultado = False
            Dim xMsg As String = ("Ha Ocurrido un Error en La Rutina [FSI_ExploradorElementos_Add__Nueva] al intentar cargar el Elemento:" + Name)
            If accion = 1 Then xMsg = "Ha occurido un error en la rutina de [FSI_ExploradorElementos_Add__Nueva] cuando intentando a cargar el elemento:" + Name
            Mdl_General.Fcn_Mensajes(xMsg, xMsg + " :: Error ( " & HRLastError & " ): " & vbCrLf + ex.ToString, 6, Nothing, Nothing, Nothing)
        End Try
        Return Resultado
    End Function

#End Region

#Region "Estructura de RichTextBox"

    Public Function LoadRtfFromDialog(ByVal frm1 As OpenFileDialog, ByVal Rtxt As RichTextBox) As Boolean
        LoadRtfFromDialog = False
        ' The dialog's FileName is saved here and restored at the end. DefaultExt and Filter are
        ' set only for this call and left empty afterwards.
        Dim nameFile As String = frm1.FileName
        frm1.FileName = ""
        frm1.DefaultExt = ".RTF"
        frm1.Filter = "Documento formato enriquecido de texto (*.rtf)|*.rtf|Archivos de texto (*.txt)|*.txt|Todos los archivos (*.*)|*.*"
        If frm1.ShowDialog() = DialogResult.OK Then
            LoadRtfFromDialog = True
            ' Returns True on OK even when Rtxt is Nothing. A file that is not rich text, such as
            ' a .txt the filter offers, is loaded as plain text.
            If Rtxt IsNot Nothing Then
                Try
                    Rtxt.LoadFile(frm1.FileName, RichTextBoxStreamType.RichText)
                Catch ex As ArgumentException
                    Rtxt.LoadFile(frm1.FileName, RichTextBoxStreamType.PlainText)
                End Try
            End If
        End If
        frm1.FileName = nameFile
        frm1.DefaultExt = ""
        frm1.Filter = ""
    End Function

    Public Function AppendLogToRichTextBox(pAccionPanatalla As Integer, ByVal FrtxtRText As RichTextBox, ByVal xTRText As String, fByRtf() As Byte, ByVal faddTime As Boolean, ByVal faddFinLinea As Boolean, ByVal AddtoRtf As Boolean, ByVal ScrollUp As Boolean, ByRef pOpc_Funciones As Opc_Funciones) As Boolean
        Dim Resultado As Boolean = True
        Dim dTime As Date = Date.Now
        ' The options record is initialised before any work, so its error fields describe only
        ' this call.
        Mdl_General.Fcn_OpcFcnInit(pOpc_Funciones)
        Try
            If FrtxtRText IsNot Nothing Then
                FrtxtRText = ControlHelper.Fcn_ObtenerControl(FrtxtRText, Nothing)
                ' Writes a timestamp in the form dd/MM/yyyy HH:mm:ss, followed by CRLF, ahead of
                ' the new text.
                If faddTime Then FrtxtRText.Text += (dTime.ToString("dd/MM/yyyy HH:mm:ss") + vbCrLf)
                If xTRText IsNot Nothing Then
                    If AddtoRtf Then
                        Try
                            ' Setting Rtf replaces the whole contents, including any timestamp
                            ' just written. If the string is not valid RTF, the box is emptied and
                            ' the string is appended as plain text.
                            FrtxtRText.Rtf = xTRText
                        Catch ex As Exception
                            FrtxtRText.Rtf = ""
                            FrtxtRText.AppendText(xTRText)
                        End Try
                    Else
                        FrtxtRText.Text += xTRText
                    End If
                End If
                If faddFinLinea Then FrtxtRText.AppendText(vbCrLf)
                ' ScrollUp moves the caret to the start, otherwise to the end. ScrollToCaret then
                ' scrolls to it, and Update repaints immediately.
                If ScrollUp = True Then FrtxtRText.SelectionStart = 0 Else FrtxtRText.SelectionStart = FrtxtRText.TextLength
                FrtxtRText.ScrollToCaret()
                FrtxtRText.Update()
            End If
        Catch ex As Exception
            Dim HRLastError As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(ex)
            ' Errors are returned through pOpc_Funciones rather than shown in a message box. The
            ' message is also appended to ErrorMensajesObj when one is set.
            Resultado = False : pOpc_Funciones.ErrorFcn = True
            pOpc_Funciones.ErrorMensaje = "Ha Ocurrido un error al ingreso del Texto [Fcn_RichTextBox_AddTexto]" : If pAccionPanatalla = 1 Then pOpc_Funciones.ErrorMensaje = "Ha occurido un error al introducir el Texto [Fcn_RichTextBox_AddTexto]"
            pOpc_Funciones.ErrorMensaje += (" :: Error ( " & HRLastError & " ): " & vbCrLf + ex.ToString())
            If pOpc_Funciones.ErrorMensajesObj IsNot Nothing Then pOpc_Funciones.ErrorMensajesObj.Text += pOpc_Funciones.ErrorMensaje : pOpc_Funciones.ErrorMensajesObj.Update()
        End Try
        Return Resultado
    End Function

#End Region

#Region "Estructura de TreeView"

    ''' <summary>
    ''' Returns True in every case.
    ''' </summary>
    Public Function ValidateTreeSelection(ByRef Trv As TreeView, ByVal Archivo As String, ByVal RTxt_Resultado As RichTextBox, ByVal RTXt_Msg As RichTextBox) As Boolean
        Dim xTrV_Msg As String
        If xTrV_Msg <> "" Then
            Mdl_General.Fcn_Mensajes(xTrV_Msg, "", 6, Nothing, Nothing, Nothing)
        End If
        Return True
    End Function

    Public Sub EnableGridDoubleBuffer(ByVal Dgv As DataGridView)
        ' DoubleBuffered is a protected property, so it is set through reflection with the
        ' NonPublic and Instance flags.
        Dgv.GetType().GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(Dgv, True, Nothing)
    End Sub

    ''' <summary>
    ''' Only descendants of Nodo_List change; the node passed in keeps its own state. Each
    ''' assignment to Checked can raise the TreeView's check events.
    ''' </summary>
    Public Sub SetCheckedRecursive(ByVal Accion As Integer, ByVal Nodo_List As TreeNode, ByVal Check As Boolean)
        Dim Nodo As TreeNode
        Try
            For Each Nodo In Nodo_List.Nodes
                Nodo.Checked = Check
                If Nodo.Nodes.Count > 0 Then SetCheckedRecursive(Accion, Nodo, Check)
            Next
        Catch ex As Exception
            Dim HRLastError As Integer = System.Runtime.InteropServices.Marshal.GetHRForException(ex)
            Dim xMsg As String = "Ha Ocurrido un Error en el Cambio de Estados del Nodo [fcn_TreeView_UpDate_NodeChecked] al estado del Nodo: " + Nodo_List.Text
            If Accion = 1 Then xMsg = "Ha occurido un error en la rutina de [fcn_TreeView_UpDate_NodeChecked] cuando cambiado el estado del Nodo: " + Nodo_List.Text
            Mdl_General.Fcn_Mensajes(xMsg, xMsg + " :: Error ( " & HRLastError & " ): " & vbCrLf + ex.ToString, 6, Nothing, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Searches depth-first and returns True at the first checked node, leaving its FullPath in
    ''' NodoName_Return. The children of a checked node are not searched. Each recursive call resets
    ''' NodoName_Return, so it ends as "" when the result is False.
    ''' </summary>
    Public Function FindFirstCheckedNodePath(ByVal Accion As Integer, ByVal Nodo_List As TreeNode, ByRef NodoName_Return As String) As Boolean
        NodoName_Return = ""
        If Nodo_List.Nodes.Count = 0 Then Return False
        For Each Nodo As TreeNode In Nodo_List.Nodes
            If Nodo.Checked Then
                NodoName_Return = Nodo.FullPath
                If Accion = 0 Then Mdl_General.Fcn_Mensajes("El Directorio :" & vbCrLf, "", 1, Nothing, Nothing, Nothing)
                If Accion = 1 Then Mdl_General.Fcn_Mensajes("The directory :" & vbCrLf, "", 1, Nothing, Nothing, Nothing)
                Return True
            Else
                ' The recursive call's True result is returned at once, so the search stops at the
                ' first checked node found anywhere in the subtree.
                If FindFirstCheckedNodePath(Accion, Nodo, NodoName_Return) Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Unlike FindFirstCheckedNodePath, this routine also recurses into checked nodes, so checked
    ''' descendants of a checked node are collected too.
    ''' </summary>
    Public Sub CollectCheckedNodePaths(ByVal Accion As Integer, ByVal Nodo_List As TreeNode, ByRef Cntdr As Integer, ByRef ArregloArchivos() As String)
        Dim temp As TreeNode
        Dim xNodoName As String = ""
        If Nodo_List.Nodes.Count = 0 Then Exit Sub
        For Each temp In Nodo_List.Nodes
            If temp.Checked Then
                xNodoName = temp.FullPath
                ' Turns a FullPath that uses ">" as its separator into a backslash path.
                xNodoName = xNodoName.Replace(">", "\")
                Cntdr = Cntdr + 1
                ' The upper bound becomes Cntdr, so after three hits the array has indexes 0 to 3,
                ' and entries fill indexes 0 to 2.
                ReDim Preserve ArregloArchivos(Cntdr)
                ArregloArchivos(Cntdr - 1) = xNodoName
                If Accion = 0 Then Mdl_General.Fcn_Mensajes("El Directorio NodoCount+ : ", "", 1, Nothing, Nothing, Nothing)
                If Accion = 1 Then Mdl_General.Fcn_Mensajes("The directory NodeCount+ : ", "", 1, Nothing, Nothing, Nothing)
            End If
            CollectCheckedNodePaths(Accion, temp, Cntdr, ArregloArchivos)
        Next
    End Sub

    Public Function SetCheckedNodeByPath(ByVal Accion As Integer, ByVal Nodo_List As TreeNode, ByVal Dir_Name As String, ByRef Contador As Integer) As Boolean
        Dim xNodoName As String
        Dim Encontrado As Boolean = False
        If Nodo_List.Nodes.Count = 0 Then Return False
        Dir_Name = Dir_Name.ToLower
        For Each Nodo As TreeNode In Nodo_List.Nodes
            ' The comparison is case-insensitive and needs a trailing backslash. A node whose
            ' FullPath is "C:>Data" becomes "c:\data\", which matches a Dir_Name of "C:\Data\".
            xNodoName = (Nodo.FullPath.ToLower + "\").Replace(">", "\")
            If xNodoName = Dir_Name Then
                Nodo.Checked = True
                Contador += 1
                If Accion = 0 Then Mdl_General.Fcn_Mensajes("El Directorio a Copiar es:", "", 1, Nothing, Nothing, Nothing)
                If Accion = 1 Then Mdl_General.Fcn_Mensajes("Directory for Copy is:", "", 1, Nothing, Nothing, Nothing)
                Encontrado = True
                Return Encontrado
            End If
            ' Recursion stops at the first match, so at most one node is checked and Contador
            ' rises by at most one per top-level call.
            Encontrado = SetCheckedNodeByPath(Accion, Nodo, Dir_Name, Contador)
            If Encontrado Then Return Encontrado
        Next
        Return Encontrado
    End Function

    ''' <summary>
    ''' This is the same walk as SetCheckedRecursive, but without its error handling or messages.
    ''' </summary>
    Public Sub SetCheckedForAllNodes(ByVal list As TreeNode, ByVal check As Boolean)
        For Each Nodo As TreeNode In list.Nodes
            Nodo.Checked = check
            If Nodo.Nodes.Count > 0 Then SetCheckedForAllNodes(Nodo, check)
        Next
    End Sub

#End Region

#End Region

End Module
End Namespace
