' Edits the category hierarchy of one table as a tree backed by a private copy of its category
' rows. Each row holds a code of two digits per level (wjfl), a label (flsm), a sort key built the
' same way (flsx) and a key (bkey). Every edit changes the tree and the rows together and records
' pending work in a temporary Tmp_nState column rather than in DataRowState, because rows are
' accepted right after each change. On confirm, z_SaveChange turns the marked rows into UPDATE,
' INSERT or DELETE statements sent in one batch; the settings may then be copied to other tables
' and a cached menu is rebuilt. A context menu exports the tree as indented text or XML and
' imports either form: XML import replaces the whole list, text import appends to it.
Imports dllCommon_cj
Imports dllLihe_cj
Imports dllLihe_cj2
Public Class forFlEdit

    Inherits dllEvrerel_cj2.for_Mod1

    ''' <summary>
    ''' Pending-change marks stored in Tmp_nState; z_SaveChange sends only rows whose value is above
    ''' zero, and every state check treats DBNull like NoChange.
    ''' </summary>
    Private Enum enuRowState As Integer
        NoChange = 0
        Modified = 1
        AddRow = 2
        Deleted = 3
    End Enum
    ''' <summary>
    ''' Set by every edit path (add, rename, reorder, delete, text or XML import); it decides
    ''' whether confirm asks to save and whether cancelling asks before discarding.
    ''' </summary>
    Public zl_IsEdited As Boolean = False

    ''' <summary>
    ''' Written into the bmc column of every added or imported row and used in the delete-all
    ''' statement after an XML import; the Load handler compares it with "403".
    ''' </summary>
    Private zc_Bmc As String
    ''' <summary>
    ''' Row from claDatumBusi.GetWj8RowV for the number given to the constructor; its xxkbh field
    ''' selects the purpose and the menu to rebuild, and the whole row is passed to ChangeTable and
    ''' CopyFltoAllXm.
    ''' </summary>
    Private zo_Wj8RowV As DataRowView
    ''' <summary>
    ''' Working view sorted by flsx over a private table; z_ModiFlsx and z_InputXml replace it with
    ''' a view over a new table, so it must be read again after those calls rather than held.
    ''' </summary>
    Private zo_wj2View As DataView
    Private zn_Xmqx As dllEvrerel_cj.Enums.XmAccessQx

    ''' <summary>
    ''' Size last loaded or applied; FormClosed stores the current size only when it differs from
    ''' these.
    ''' </summary>
    Private zn_Width As Integer = 0
    Private zn_Height As Integer = 0

    ''' <summary>
    ''' Prefix that z_AddNode2 gives to top-level node names; every other name lookup takes its
    ''' prefix from the first root node instead.
    ''' </summary>
    Private conNode_pre As String = "Fl"
    ''' <summary>
    ''' Set only by a completed XML import; it makes the next save begin with a statement that
    ''' deletes every stored row of this table.
    ''' </summary>
    Private zl_InputXml As Boolean = False

    ''' <summary>
    ''' The item names of this menu (_OutputText, _OutputXml, _InputText, _InputXml) drive the
    ''' dispatch in its Closed handler.
    ''' </summary>
    Private WithEvents zo_FlOutputStrip As ContextMenuStrip = modCMStripCrea.FlOutputStrip()
    ''' <summary>
    ''' Filled by the Closing handler with the chosen item's name and cleared by the Closed handler
    ''' after the action runs, so closing the menu without a choice does nothing.
    ''' </summary>
    Private zc_FlOutputName As String = ""

    ''' <summary>
    ''' The same step writes indentation in z_GetNodeItems and reads it in z_AddStrToTree, so
    ''' exported text can be pasted back with the same structure.
    ''' </summary>
    Private Const conPreSpaceLen As Integer = 2      ' 每两个空格视为一层子项

    ''' <summary>
    ''' Sets up the tree, the working rows and the form size; the check box that copies settings to
    ''' the other tables stays usable only when nXxkQx equals 1.
    ''' </summary>
    Public Sub New(ByVal nXxkbh As Integer, ByVal cTitle As String, ByVal cBmc As String, _
                    ByVal oWj2View As DataView, ByVal nXxkQx As Enums.XxkAccessQx, ByVal nXmqx As Enums.XmAccessQx)
        InitializeComponent()
        Dim cSizeArr() As String
        Dim nFontSize As Single
        ' Tree fonts below 10 points are raised to 10.
        If claPubunit.cjFontSize < 10 Then
            nFontSize = 10
        Else
            nFontSize = claPubunit.cjFontSize
        End If

        FlTreeView.Font = New Font(claPubunit.cjFontType, nFontSize)
        Me.zn_Xmqx = nXmqx
        Me.zc_Bmc = cBmc

        Me.Text = cTitle
        If nXxkQx <> 1 Then
            Me.CjCheckBox1.Enabled = False
        End If
        ' The caller's view is copied into a new table, so nothing done here touches the caller's
        ' rows until the save writes to the database.
        Me.zo_wj2View = z_CreaWj2View(oWj2View)
        ' An empty table is seeded with two default categories, the second with code "zzzzzz",
        ' which reordering skips; both rows are marked AddRow, so the first save inserts them.
        If Me.zo_wj2View.Count <= 0 Then

            Dim cFlsmArr1() As String = New String() {"不分类型", "废纸篓"}
            Dim cWjflArr1() As String = New String() {"", "zzzzzz"}

            Call Me.z_AddWj2RowV(cFlsmArr1, cWjflArr1)

        End If

        Me.FlTreeView.z_New(Me.zo_wj2View, 0, 1)
        Me.zo_Wj8RowV = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)

        ' A stored size that parses into width and height is applied; otherwise the designer size
        ' becomes the baseline, so an unresized form is not written back on close.
        cSizeArr = claPriPara.z_GetFlEdit()
        If claPriPara.z_GetFormSize(cSizeArr, Me.zn_Width, Me.zn_Height) Then
            Me.Width = Me.zn_Width
            Me.Height = Me.zn_Height
        Else
            Me.zn_Width = Me.Width
            Me.zn_Height = Me.Height
        End If

    End Sub

    Private Sub forFlEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim purpose1 As dllEvrerel_cj.Enums.XxkPurpose
        HelpProvider1.SetHelpKeyword(Me, "20")

        ' For the ChChWj purpose the check box is locked: with zc_Bmc "403" confirm never copies
        ' to other tables, while for any other table child categories cannot be added and every
        ' confirm copies the settings without asking, since z_SetAllFl skips its question when the
        ' check box is disabled.
        purpose1 = GetXxPurpose(CInt(Me.zo_Wj8RowV("xxkbh")))
        Select Case purpose1
            Case Enums.XxkPurpose.AddFlPage
            Case Enums.XxkPurpose.ChChWj
                If Me.zc_Bmc = "403" Then
                    Me.CjCheckBox1.Checked = False
                Else
                    Me.butAdd_2.Enabled = False
                    Me.CjCheckBox1.Checked = True
                End If
                Me.CjCheckBox1.Enabled = False
        End Select

    End Sub

    Private Sub forFlEdit_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Both checks run once the form is visible; a missing view, or any permission other than
        ' QwQx_507, closes the dialog straight away.
        If Me.zo_wj2View Is Nothing Then
            MessageBox.Show("连接源数据表错误，将关闭本对话框！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If

        If Me.zn_Xmqx <> Enums.XmAccessQx.QwQx_507 Then
            MessageBox.Show("对当前‘数据表’没有‘完全’操作权限！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End If

        z_CtrlsBuju_bc()
    End Sub

    Private Sub forFlEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim cSizeArr() As String
        ' Size is stored only when it changed, so opening and closing without resizing writes
        ' nothing.
        If Me.zn_Width <> Me.Width OrElse Me.zn_Height <> Me.Height Then
            cSizeArr = New String() {Me.Width.ToString(), Me.Height.ToString()}
            claPriPara.z_PutFlEdit(cSizeArr)
        End If
    End Sub

    Private Sub forFlEdit_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Help.ShowHelp(Me, "SlwlHelp.chm", HelpNavigator.TopicId, "20")
    End Sub

    Private Sub forFlEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result1 As DialogResult

        ' butConfirm sets DialogResult to OK before closing, so this question only comes when the
        ' dialog is cancelled with unsaved edits; No keeps the dialog open, Yes clears the flag so
        ' the close goes through.
        If Me.zl_IsEdited AndAlso Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            result1 = MessageBox.Show("是否取消当前编辑内容？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result1 <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            Else
                Me.zl_IsEdited = False
            End If
        End If
    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        Dim nResult1 As Integer
        Dim lAll_IsEdited As Boolean
        ' Disabled while saving so a second click cannot start another save; both the failure
        ' branch and the success branch enable it again.
        Me.butConfirm.Enabled = False
        ' A result of -1 (save declined or failed) keeps the dialog open; 0 (nothing edited) and 1
        ' (saved) both go on to close with OK.
        nResult1 = Me.z_SaveChange()
        If nResult1 < 0 Then
            Me.butConfirm.Enabled = True
            Exit Sub
        Else
            ' The check box stays checked only if copying to the other tables succeeded.
            If Me.CjCheckBox1.Checked Then
                lAll_IsEdited = Me.z_SetAllFl()
                Me.CjCheckBox1.Checked = lAll_IsEdited
            Else
                lAll_IsEdited = False
            End If

            ' The cached category menu for this xxkbh is rebuilt when either this table's
            ' categories or all tables' categories changed.
            If Me.zl_IsEdited OrElse lAll_IsEdited Then
                Dim oXmFlCMStrip As modXxkCMStripCrea.claXmFlCMStrip = modXxkCMStripAcce.GetXmFlCMStrip(CInt(Me.zo_Wj8RowV("xxkbh")))
                Call modXxkCMStripAcce.FrashFlCMStrip(lAll_IsEdited, Me.zc_Bmc, oXmFlCMStrip)
            End If

            ' When nXxkFlCMStrip is 0 a hint appears for large lists: more than 30 rows, or more
            ' than 27 when some code is longer than six characters, i.e. deeper than three levels.
            ' For example, 28 rows including code "01020304" show it, 28 rows of at most three
            ' levels do not; the count includes the default rows.
            If claPubuni2.nXxkFlCMStrip = 0 Then
                Dim nCount As Integer
                Dim oWjflRows() As DataRow
                nCount = Me.zo_wj2View.Count
                oWjflRows = Me.zo_wj2View.Table.Select("LEN(wjfl)>6")
                If (nCount > 27 AndAlso Not (oWjflRows Is Nothing) AndAlso oWjflRows.Length > 0) OrElse (nCount > 30) Then
                    Dim cMsg1 As String = "    检索文件时，有二种菜单样式可供选择，当前的菜单样式是‘信息库－数据表－文件分类’三级联动菜单，" & _
                        " 当‘文件分类’中的分类项较多，并设置了多层子项时，上述样式的菜单较大。" & vbCrLf & "此时可选择菜单样式为：‘信息库－数据表’级联菜单 ＋‘文件分类树目录’，设置方法见‘系统设置’。 "
                    z_ShowMsgBox(modMsgBox.zen_TsBh.TsBh_1000, cMsg1, True)
                End If
            End If
            Me.butConfirm.Enabled = True

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub FlTreeView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles FlTreeView.AfterLabelEdit
        ' Label is Nothing when the edit was cancelled, and an unchanged label is skipped so the
        ' row is not marked Modified for nothing.
        If e.Label Is Nothing Then Exit Sub
        If e.Node.Text = e.Label Then Exit Sub

        Dim cWjfl As String = Me.z_GetWjfl(e.Node)
        Call Me.z_ModiFlsm(cWjfl, e.Label)
    End Sub

    Private Sub FlTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles FlTreeView.AfterSelect
        ' A node whose name is only the two-character prefix has an empty code; it cannot be
        ' deleted or reordered, but renaming it and adding under it remain possible.
        If e.Node.Name.Length = 2 Then
            butDelete.Enabled = False
            butSort.Enabled = False
        Else
            butDelete.Enabled = True
            butSort.Enabled = True
        End If
    End Sub

    Private Sub butAdd_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd_1.Click
        Dim oPareNode As TreeNode
        ' Adds a sibling of the selection; with nothing selected, or a root selected, the new
        ' category goes directly under the first root node.
        If FlTreeView.SelectedNode Is Nothing OrElse FlTreeView.SelectedNode.Parent Is Nothing Then
            oPareNode = FlTreeView.Nodes(0)
        Else
            oPareNode = FlTreeView.SelectedNode.Parent
        End If

        Call Me.z_AddNode(oPareNode)
    End Sub

    Private Sub butAdd_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd_2.Click
        Dim oPareNode As TreeNode
        Dim cPareWjfl As String
        If FlTreeView.SelectedNode Is Nothing Then
            oPareNode = FlTreeView.Nodes(0)
        Else
            cPareWjfl = z_GetWjfl(FlTreeView.SelectedNode)
            ' Codes grow two digits per level, so 18 characters means the ninth level, as in
            ' "010203040506070809"; a child there would be a tenth level and is refused.
            If cPareWjfl.Length >= 6 * 3 Then
                MessageBox.Show("不软件最多只能显示九层节点，当前节点已经是第九层节点了，不能再添加子节点！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            oPareNode = FlTreeView.SelectedNode
        End If

        Call Me.z_AddNode(oPareNode)
    End Sub

    Private Sub butRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRename.Click
        If FlTreeView.SelectedNode Is Nothing Then
            MessageBox.Show("需选中要编辑的节点后再按此键！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The typed text arrives through FlTreeView_AfterLabelEdit, which writes it into the row.
        FlTreeView.SelectedNode.BeginEdit()
    End Sub

    Private Sub butSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSort.Click
        If FlTreeView.SelectedNode Is Nothing Then
            MessageBox.Show("需选中要编辑的节点后再按此键！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oSelectNode As TreeNode
        Dim cWjfl As String
        Dim nCount As Integer

        oSelectNode = FlTreeView.SelectedNode
        cWjfl = Me.z_GetWjfl(oSelectNode)
        ' The sibling count bounds the positions offered by forSortNum; a root node counts only
        ' itself.
        If oSelectNode.Parent Is Nothing Then
            nCount = 1
        Else
            nCount = oSelectNode.Parent.Nodes.Count
        End If

        Call Me.z_ModiFlsx(cWjfl, oSelectNode.Text, oSelectNode.Index, nCount)

    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If FlTreeView.SelectedNode Is Nothing Then
            MessageBox.Show("需选中要编辑的节点后再按此键！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim result1 As DialogResult
        result1 = MessageBox.Show(FlTreeView.SelectedNode.Text & vbCrLf & vbCrLf & _
            "删除当前节点及全部子节点？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result1 = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The code is read before anything changes; z_DeleteRow then removes the rows and also the
        ' selected node from the tree.
        Dim cWjfl As String = z_GetWjfl(FlTreeView.SelectedNode)

        Call z_DeleteRow(cWjfl)
    End Sub

    Private Sub forFlEdit_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Keeps the button panel centred and the divider line just inside the form's width.
        Me.panButs.Left = Int(Me.Width / 2) - Int(Me.panButs.Width / 2)
        Me.cjLine1.Width = Me.Width - 10
    End Sub

    Private Sub butInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butInput.Click
        Dim nLeft1, nTop1 As Integer

        ' Opens the import/export menu one pixel right of and below the cursor.
        nLeft1 = Windows.Forms.Cursor.Position.X + 1
        nTop1 = Windows.Forms.Cursor.Position.Y + 1

        Me.zo_FlOutputStrip.Show(New Point(nLeft1, nTop1))
        Me.zo_FlOutputStrip.Focus()
    End Sub

    Private Sub zo_FlOutputStrip_Closing(ByVal sender As System.Object, _
                ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles zo_FlOutputStrip.Closing
        ' 获取Selected的项，以获取操作结果
        For Each item1 As Object In CType(sender, ContextMenuStrip).Items
            ' Items are read late-bound as Object; the name of the item selected while the menu
            ' starts closing is kept for the Closed handler.
            If item1.Selected Then
                Me.zc_FlOutputName = item1.Name
                Exit For
            End If
        Next
    End Sub

    Private Sub zo_FlOutputStrip_Closed(ByVal sender As System.Object, _
                ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles zo_FlOutputStrip.Closed
        ' Names are compared case-insensitively; any other item, or none, runs nothing.
        If Me.zc_FlOutputName.ToUpper = "_OutputText".ToUpper Then
            z_OutputText()
        ElseIf Me.zc_FlOutputName.ToUpper = "_OutputXml".ToUpper Then
            z_OutputXml()
        ElseIf Me.zc_FlOutputName.ToUpper = "_InputText".ToUpper Then
            z_InputText()
        ElseIf Me.zc_FlOutputName.ToUpper = "_InputXml".ToUpper Then
            z_InputXml()
        End If
        Me.zc_FlOutputName = ""
    End Sub


    Private Function z_CreaWj2View(ByVal oWj2View As DataView) As DataView
        ' ToTable copies the rows, in view order, into a new table, which the rest of the form
        ' works on.
        Return z_CreaWj2View(oWj2View.ToTable)
    End Function

    Private Function z_CreaWj2View(ByVal oWj2Table As DataTable) As DataView
        Dim oWj2View2 As DataView
        Dim newColumn1 As DataColumn

        ' Sorting by flsx gives tree order, and z_ModiFlsx relies on each node's descendants
        ' following it directly. Tmp_nState is added only when missing, so existing rows start
        ' with DBNull there.
        oWj2View2 = New DataView(oWj2Table, "", "flsx", DataViewRowState.CurrentRows)
        If Not oWj2Table.Columns.Contains("Tmp_nState") Then
            newColumn1 = New DataColumn("Tmp_nState", GetType(Integer))
            ' Add the column to the table.
            oWj2View2.Table.Columns.Add(newColumn1)
        End If

        Return oWj2View2
    End Function

    Private Function z_GetWjfl(ByVal oNode As TreeNode) As String
        If oNode Is Nothing Then Return ""
        ' Node names are a two-character prefix followed by the code, e.g. "Fl0102" gives "0102";
        ' Nothing gives an empty code.
        Return oNode.Name.Substring(2)
    End Function

    Private Function z_WjflToNodeName(ByVal cWjfl As String) As String
        ' Reverse of z_GetWjfl: the prefix comes from the first root node, so new names share it.
        Dim cFirstNodeName As String = Me.FlTreeView.Nodes(0).Name
        Dim cPre1 As String = cFirstNodeName.Substring(0, 2)

        Return cPre1 & cWjfl
    End Function

    Private Function z_NumToTwo(ByVal nNumber As Integer) As String
        Dim cNum As String

        ' Pads to two digits: 7 gives "07", 12 gives "12"; callers stop at 99, which keeps every
        ' level exactly two characters.
        If nNumber >= 10 Then
            cNum = nNumber.ToString()
        Else
            cNum = "0" & nNumber.ToString()
        End If

        Return cNum
    End Function

    Private Sub z_AddNode(ByVal oPareNode As TreeNode)
        If oPareNode Is Nothing Then oPareNode = Me.FlTreeView.Nodes(0)

        Dim i As Integer
        Dim cPareWjfl, cWjflStr, cTestWjfl As String
        Dim cFlsm1, cFlsx1, cFlsx_Pare As String
        Dim nLen1, nModOrd1, nOrd2 As Integer
        Dim cBkey1 As String
        Dim lReLoop As Boolean
        Dim cNodeName1 As String

        cPareWjfl = Me.z_GetWjfl(oPareNode)
        zl_IsEdited = True

        cFlsm1 = "新增" & claPubuni2.cMc_Fl
        cBkey1 = UniqueStr()
        i = 0
        lReLoop = True
        ' This takes the lowest free two-digit code under the parent, checked against the table
        ' and not the tree: parent "03" with "0301" taken gives "0302". Only codes 01..99 exist per
        ' level.
        While lReLoop
            i = i + 1
            If i >= 100 Then
                MessageBox.Show("该级的分类数量已经饱和，不能添加新分类！" & vbCrLf & vbCrLf & _
                    "注：每一级的分类数量不能超过 99", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            cWjflStr = cPareWjfl & Me.z_NumToTwo(i)

            lReLoop = DataBase.z_FdValueExist(Me.zo_wj2View.Table, "wjfl", cWjflStr)
        End While
        ' The sort key is the parent's key plus one more than the highest sibling order, where a
        ' sibling's order is its key read from the parent code's length on. For example, parent
        ' code "03" with key "05" and sibling keys "0501" and "0503" give order 3, so the new key
        ' is "0504". A sibling ordered 99 is ignored, so the new node still sorts before it.
        nLen1 = cPareWjfl.Length
        cFlsx_Pare = ""
        nModOrd1 = 0

        For Each oWj2RowV1 As DataRowView In Me.zo_wj2View
            cTestWjfl = oWj2RowV1("wjfl").ToString.Trim()
            cFlsx1 = oWj2RowV1("flsx").ToString.Trim()
            If cTestWjfl = cPareWjfl Then
                cFlsx_Pare = cFlsx1
            ElseIf cTestWjfl.Length = cWjflStr.Length AndAlso cTestWjfl.StartsWith(cPareWjfl) Then
                nOrd2 = Val(cFlsx1.Substring(nLen1))
                If nModOrd1 < nOrd2 AndAlso nOrd2 <> 99 Then nModOrd1 = nOrd2
            End If

        Next

        cFlsx1 = cFlsx_Pare & Me.z_NumToTwo(nModOrd1 + 1)
        ' Row first, then a node named from the same code, then edit mode so the user names it at
        ' once; that rename reaches z_ModiFlsm, which keeps the AddRow mark so the insert carries
        ' the final label.
        Call Me.z_AddWj2RowV(cWjflStr, cFlsm1, cFlsx1, cBkey1)
        cNodeName1 = z_WjflToNodeName(cWjflStr)
        oPareNode.Nodes.Add(cNodeName1, cFlsm1)
        Me.FlTreeView.SelectedNode = oPareNode.Nodes(cNodeName1)

        Me.FlTreeView.SelectedNode.BeginEdit()

    End Sub

    ''' <summary>
    ''' Since pending work is tracked in Tmp_nState and not in DataRowState, accepting the row
    ''' straight away does not lose the insert; z_SaveChange still finds it by its AddRow mark.
    ''' </summary>
    Private Sub z_AddWj2RowV(ByVal cWjfl_new As String, ByVal cFlsm_new As String, _
                        ByVal cFlsx_new As String, ByVal cBkey_new As String)
        Dim oWj2RowV2 As DataRowView

        oWj2RowV2 = Me.zo_wj2View.AddNew()
        oWj2RowV2("bmc") = Me.zc_Bmc
        oWj2RowV2("wjfl") = cWjfl_new
        oWj2RowV2("flsm") = cFlsm_new
        oWj2RowV2("flsx") = cFlsx_new
        oWj2RowV2("bkey") = cBkey_new
        oWj2RowV2("Tmp_nState") = enuRowState.AddRow
        oWj2RowV2.EndEdit()

        oWj2RowV2.Row.AcceptChanges()  ' 先添加并接受此行，以在后面处理过程中不出错
    End Sub

    ''' <summary>
    ''' Parallel arrays of labels and codes; each row uses its code as sort key too and takes its
    ''' bkey from UniqueStr2 of one starting number plus its index, so rows from one call get
    ''' different arguments. aFlsm1 must be at least as long as aWjfl1.
    ''' </summary>
    Private Sub z_AddWj2RowV(ByVal aFlsm1() As String, ByVal aWjfl1() As String)
        Dim i As Integer
        Dim nOrderProvi As Long

        nOrderProvi = namEnvironment.UniqueLong()

        For i = 0 To aWjfl1.Length - 1
            Call Me.z_AddWj2RowV(aWjfl1(i), aFlsm1(i), aWjfl1(i), UniqueStr2(nOrderProvi + i))
        Next
    End Sub

    Private Sub z_ModiFlsm(ByVal cWjfl As String, ByVal cFlsm As String)
        Dim cWjfl_test As String
        zl_IsEdited = True

        ' Only the first row whose code matches is renamed.
        For Each oWj2RowV2 As DataRowView In Me.zo_wj2View
            cWjfl_test = oWj2RowV2("wjfl").ToString().Trim()
            If cWjfl_test = cWjfl Then
                oWj2RowV2.BeginEdit()
                oWj2RowV2("flsm") = cFlsm
                ' AddRow and Deleted marks are kept, so a new row is still inserted with its new
                ' label; only unmarked or NoChange rows become Modified.
                If oWj2RowV2("Tmp_nState").GetType().ToString = GetType(DBNull).ToString OrElse oWj2RowV2("Tmp_nState") = enuRowState.NoChange Then
                    oWj2RowV2("Tmp_nState") = enuRowState.Modified
                End If
                oWj2RowV2.EndEdit()
                Exit For
            End If
        Next
    End Sub

    Private Sub z_ModiFlsx(ByVal cWjfl As String, ByVal cFlsm As String, ByVal nIndex As Integer, ByVal nCount As Integer)
        Dim nNewIndex As Integer
        Dim oForSort1 As forSortNum = New forSortNum(cFlsm, nIndex, nCount)
        oForSort1.ShowDialog()
        ' The chosen position comes back as the combo box index; picking the current position
        ' changes nothing.
        nNewIndex = oForSort1.CjComboBox1.SelectedIndex
        If nNewIndex = nIndex Then Exit Sub

        Dim oWj2Table1 As DataTable

        zl_IsEdited = True
        ' Works on a copy made in flsx order; at the end the copy replaces the working view and
        ' the old table is dropped.
        oWj2Table1 = Me.zo_wj2View.ToTable()
        Dim cWjfl_test, cFlsx_test As String
        Dim nNewIndex2 As Integer
        Dim nWjflLen1, nWjfl2Len, nOrd2 As Integer
        Dim cFlsx_new As String
        Dim cWjfl_pre, cFlsx_pre2, cFlsx_pare As String
        Dim oPareNode, oSelectNode, oNewNode As TreeNode

        nNewIndex2 = nNewIndex + 1
        nWjflLen1 = cWjfl.Length

        ' cWjfl_pre is the parent's code; rows at least as long that start with it are the moved
        ' node's siblings and their descendants, with the "zzzzzz" row left out. Only sort keys
        ' change, codes stay.
        cWjfl_pre = cWjfl.Substring(0, nWjflLen1 - 2)
        cFlsx_pre2 = ""
        cFlsx_pare = ""
        nOrd2 = 0
        For Each oWj2Row1 As DataRow In oWj2Table1.Rows
            ' 调整所在层次的顺序
            cFlsx_test = oWj2Row1("flsx").ToString.Trim()
            cWjfl_test = oWj2Row1("wjfl").ToString.Trim()
            nWjfl2Len = cWjfl_test.Length
            If nWjfl2Len >= nWjflLen1 AndAlso cWjfl_test.StartsWith(cWjfl_pre) AndAlso cWjfl_test <> "zzzzzz" Then
                ' Siblings are renumbered: the moved one gets the new position plus one, the
                ' others count up skipping that slot. With A "..01", B "..02", C "..03" and C
                ' moved to index 0, nNewIndex2 is 1, so A becomes "..02", B "..03" and C "..01".
                If nWjfl2Len = nWjflLen1 Then
                    cFlsx_pare = cFlsx_test.Substring(0, cFlsx_test.Length - 2)
                    If cWjfl_test = cWjfl Then
                        cFlsx_new = cFlsx_pare & z_NumToTwo(nNewIndex2)
                    Else
                        nOrd2 = nOrd2 + 1
                        If nOrd2 = nNewIndex2 Then
                            nOrd2 = nOrd2 + 1
                        End If
                        cFlsx_new = cFlsx_pare & z_NumToTwo(nOrd2)
                    End If
                    cFlsx_pre2 = cFlsx_new
                Else
                    ' A descendant keeps its own tail but takes the key of the last sibling
                    ' handled, which is its ancestor because rows arrive in flsx order.
                    cFlsx_new = cFlsx_pre2 & cFlsx_test.Substring(cFlsx_pre2.Length)
                End If
                oWj2Row1("flsx") = cFlsx_new
                ' Every row touched is marked Modified unless it already carries a mark such as
                ' AddRow.
                If oWj2Row1("Tmp_nState").GetType().ToString = GetType(DBNull).ToString OrElse oWj2Row1("Tmp_nState") = enuRowState.NoChange Then
                    oWj2Row1("Tmp_nState") = enuRowState.Modified
                End If
            End If
        Next

        oWj2Table1.AcceptChanges()
        Me.zo_wj2View = New DataView(oWj2Table1, "", "flsx", DataViewRowState.CurrentRows)

        oSelectNode = Me.FlTreeView.SelectedNode
        ' Clone copies the whole subtree; the original is removed and the copy inserted at the new
        ' index, so the tree order matches the new keys.
        oNewNode = oSelectNode.Clone
        oPareNode = oSelectNode.Parent
        oSelectNode.Remove()
        oPareNode.Nodes.Insert(nNewIndex, oNewNode)

    End Sub


    ''' <summary>
    ''' Matching by prefix also takes the descendants: deleting "03" catches "0301" and "030102".
    ''' </summary>
    Private Sub z_DeleteRow(ByVal cWjfl As String)
        Dim cWjfl1 As String
        zl_IsEdited = True

        ' Accepting first leaves no row in the Added state, so Delete below only marks rows and
        ' the collection does not shrink inside the loop; the final AcceptChanges removes them.
        Me.zo_wj2View.Table.AcceptChanges()

        For Each oWj2Row1 As DataRow In Me.zo_wj2View.Table.Rows
            cWjfl1 = oWj2Row1("wjfl").ToString.Trim()
            If cWjfl1.StartsWith(cWjfl) Then
                ' Rows never stored (AddRow) are dropped; stored rows keep their bkey for a DELETE
                ' statement but lose code and sort key, which takes them out of sibling matching
                ' and frees the code for z_AddNode.
                If oWj2Row1("Tmp_nState").GetType().ToString <> GetType(DBNull).ToString AndAlso oWj2Row1("Tmp_nState") = enuRowState.AddRow Then
                    oWj2Row1.Delete()
                Else
                    oWj2Row1("Tmp_nState") = enuRowState.Deleted
                    oWj2Row1("wjfl") = ""
                    oWj2Row1("flsx") = ""
                End If
            End If
        Next

        Me.zo_wj2View.Table.AcceptChanges()

        Me.FlTreeView.SelectedNode.Remove()

    End Sub


    ''' <summary>
    ''' Returns True only when copying ran and CopyFltoAllXm returned an empty message; with the
    ''' check box disabled there is neither a question nor a success message.
    ''' </summary>
    Private Function z_SetAllFl() As Boolean
        Dim purpose1 As dllEvrerel_cj.Enums.XxkPurpose
        Dim result1 As DialogResult
        Dim cReMes1 As String
        Dim lResult1 As Boolean = False

        purpose1 = GetXxPurpose(CInt(Me.zo_Wj8RowV("xxkbh")))
        If Me.CjCheckBox1.Enabled = False Then
            result1 = DialogResult.Yes
        Else
            result1 = MessageBox.Show("是否统一设置本信息库所有数据表的分类？" & vbCrLf & _
                    "即，将其它数据表内的分类设置更改为与本分类设置一致。", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If
        If result1 = DialogResult.Yes Then
            cReMes1 = claDatumBusi.CopyFltoAllXm(Me.zo_Wj8RowV, Me.zc_Bmc)
            If cReMes1.Length > 0 Then
                MessageBox.Show("‘统一设置本信息库所有数据表的分类’操作过程有误！" & vbCrLf & cReMes1, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                lResult1 = True
                If Me.CjCheckBox1.Enabled Then MessageBox.Show("已完成‘统一设置本信息库所有数据表的分类’", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        Return lResult1
    End Function

    ''' <summary>
    ''' Only display scales of 110 or more change the layout: with 100 pixels below the splitter at
    ''' scale 125, the splitter moves up by 25.
    ''' </summary>
    Private Sub z_CtrlsBuju_bc()
        ' 为兼容大小字体，大字体时令 splitform1.splitterdistance 变小
        Dim nLastTwoHei As Integer
        Dim nPlusDistance As Integer

        If shaSysSizeLarge < 110 Then Exit Sub

        nLastTwoHei = Me.SpliForm1.Height - Me.SpliForm1.SplitterDistance
        nPlusDistance = CInt(nLastTwoHei * (shaSysSizeLarge / 100 - 1))
        With Me.SpliForm1
            .SplitterDistance -= nPlusDistance
        End With
    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside a quoted SQL literal, so "a'b" becomes "a''b"; Nothing
    ''' becomes an empty string.
    ''' </summary>
    Private Function z_SqlStr(ByVal cValue As String) As String
        If cValue Is Nothing Then Return ""
        Return cValue.Replace("'", "''")
    End Function

    Private Function z_SaveChange() As Integer
        ' 返回：-1:出错或操作撤消;  0:不保存或不操作;  1:保存成功。
        If Me.zl_IsEdited = False Then
            Return 0
        End If
        Dim result1 As DialogResult
        result1 = MessageBox.Show("是否保存当前编辑内容？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result1 <> Windows.Forms.DialogResult.Yes Then
            Return -1
        End If

        ' An imported XML set replaces the whole category list, so the statements begin with a
        ' delete of all stored rows for this table. Every imported row is then inserted as AddRow.
        Dim aSql1() As String = Nothing
        ' nIndex1 is the last filled index: -1 with no statements yet, 0 once the delete-all
        ' statement is in place.
        Dim nIndex1 As Integer = -1
        If Me.zl_InputXml Then
            Dim cSqlDelete As String = "Delete From Wj2 Where bmc='" & z_SqlStr(Me.zc_Bmc) & "'"
            nIndex1 = 0 : aSql1 = New String() {cSqlDelete}
        End If

        Dim cSql1, c_bmc, c_wjfl, c_flsm, c_flsx, c_bkey As String

        cSql1 = ""
        For Each oWj2RowV1 As DataRowView In Me.zo_wj2View
            ' Only marked rows produce statements; NoChange (0) and DBNull rows are skipped.
            If oWj2RowV1("Tmp_nState").GetType().ToString <> GetType(DBNull).ToString AndAlso oWj2RowV1("Tmp_nState") > 0 Then      ' 有修改的行
                c_bmc = oWj2RowV1("bmc").Trim()
                c_wjfl = oWj2RowV1("wjfl").ToString.Trim()
                c_flsm = oWj2RowV1("flsm").ToString.Trim()
                c_flsx = oWj2RowV1("flsx").ToString.Trim()
                c_bkey = oWj2RowV1("bkey").ToString.Trim()
                Select Case oWj2RowV1("Tmp_nState")
                    Case enuRowState.Modified
                        ' UPDATE finds the row by bmc and bkey rather than by code, so a changed
                        ' code and sort key are written too.
                        cSql1 = "Update wj2 Set wjfl='" & z_SqlStr(c_wjfl) & "', flsm='" & z_SqlStr(c_flsm) & "', flsx='" & _
                                                z_SqlStr(c_flsx) & "' Where bmc='" & z_SqlStr(c_bmc) & "' AND bkey='" & z_SqlStr(c_bkey) & "'"
                    Case enuRowState.AddRow
                        ' INSERT takes bmc from the form, so imported rows land under this table.
                        cSql1 = "Insert Into wj2 (wjfl, flsm, flsx, bkey, bmc) Values ('" & z_SqlStr(c_wjfl) & "', '" & _
                            z_SqlStr(c_flsm) & "', '" & z_SqlStr(c_flsx) & "', '" & z_SqlStr(c_bkey) & "', '" & z_SqlStr(Me.zc_Bmc) & "')"
                    Case enuRowState.Deleted
                        ' DELETE also goes by bkey, since the code was cleared when the row was
                        ' marked.
                        cSql1 = "Delete From wj2 Where bmc='" & z_SqlStr(c_bmc) & "' AND bkey='" & z_SqlStr(c_bkey) & "'"
                End Select
                If cSql1.Length > 0 Then
                    nIndex1 += 1
                    ReDim Preserve aSql1(nIndex1)
                    aSql1(nIndex1) = cSql1
                End If

            End If
        Next

        ' All statements are handed over in one call, which stores all or none of them. If it
        ' fails, -1 keeps the dialog open.
        If Not (aSql1 Is Nothing) AndAlso aSql1.Length > 0 Then
            Dim cReStr As String
            cReStr = claDatumBusi.ChangeTable(Me.zo_Wj8RowV, aSql1, Enums.DatumOperDetail.ModifyFl)
            If cReStr <> "" Then
                MessageBox.Show("连接数据源表有误，变更操作无效！" & vbCrLf & "请检查网络连接是否畅通。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
        End If

        ' 1 is returned too when edits left no marked row, as when a new category was added and
        ' deleted again.
        Return 1
    End Function

    Private Sub z_OutputText()
        ' The text uses the same indentation format that z_InputText reads back.
        Dim cStrTreeItems As String = Me.z_GetTreeItems(Me.FlTreeView)
        Dim oForTxtEdit As New dllEvrerel_cj2.forTxtEdit(cStrTreeItems, 0)

        oForTxtEdit.Text = "编辑窗"
        oForTxtEdit.ShowDialog()
    End Sub

    Private Sub z_OutputXml()
        Dim cFiName As String
        Dim lResult1 As Boolean
        Dim result1 As DialogResult
        Dim oFileDialog As New System.Windows.Forms.SaveFileDialog()

        oFileDialog.InitialDirectory = shaDataConllPath & "\OutPut"
        oFileDialog.Title = "导出Xml文件"

        result1 = oFileDialog.ShowDialog()
        If result1 = Windows.Forms.DialogResult.OK Then
            cFiName = oFileDialog.FileName
            ' Declining to overwrite, or cancelling the dialog, leaves cFiName as Nothing and
            ' nothing is written.
            If System.IO.File.Exists(cFiName) Then
                result1 = MessageBox.Show(cFiName & vbCrLf & vbCrLf & _
                        "发现同名文件，是否覆盖该文件？", "提示", MessageBoxButtons.YesNo)
                If result1 <> DialogResult.Yes Then
                    cFiName = Nothing
                End If
            End If
        Else
            cFiName = Nothing
        End If

        If Not (cFiName Is Nothing) Then
            If cFiName = "" Then
                Exit Sub
            Else
                Dim cResultComment As String = "目标：" & cFiName
                ' The whole working table is written, including Tmp_nState and rows marked
                ' Deleted; z_InputXml keeps those Deleted marks on import.
                lResult1 = modXmlFile.TableToXml(Me.zo_wj2View.Table, cFiName)
                If lResult1 Then
                    cResultComment &= vbCrLf & vbCrLf & "‘导出Xml文件’操作完毕。"
                Else
                    cResultComment &= vbCrLf & vbCrLf & "‘导出Xml文件’操作有误！，可能是已有同名文件被调用。"
                End If
                MessageBox.Show(cResultComment, "提示")
            End If
        End If

    End Sub

    Private Sub z_InputText()
        Dim cMsgTitle1 As String

        ' Shows the format hint, then an empty editor; parsed text is added to the current
        ' categories, not put in their place.
        cMsgTitle1 = "本操作用于添加分类文本：" & vbCrLf & "在‘编辑窗’中编辑新增的分类文本，每层子分类缩进二个空格。"
        z_ShowMsgBox(modMsgBox.zen_TsBh.TsBh_1002, cMsgTitle1, True)

        Dim oForTxtEdit As New dllEvrerel_cj2.forTxtEdit("")

        oForTxtEdit.Text = "编辑窗"
        oForTxtEdit.ShowDialog()

        ' Only a changed, non-blank text is parsed and marks the form edited.
        If oForTxtEdit.zl_Changed Then
            Dim cStrText1 As String

            With oForTxtEdit
                cStrText1 = .TexStrEdit.Text.Trim()
            End With

            If cStrText1 <> "" Then
                zl_IsEdited = True
                Me.z_AddStrToTree(cStrText1)
            End If
        End If
    End Sub

    Private Sub z_InputXml()
        Dim cFiName As String
        Dim result1 As DialogResult
        Dim oFileDialog As New System.Windows.Forms.OpenFileDialog()

        oFileDialog.Multiselect = False
        oFileDialog.CheckFileExists = True
        oFileDialog.Filter = "xml files (*.xml)|*.xml|txt files (*.txt)|*.txt|All files (*.*)|*.*"
        oFileDialog.DefaultExt = "xml"
        oFileDialog.InitialDirectory = shaDataConllPath & "\OutPut"
        oFileDialog.Title = "选择分类设置文件"

        result1 = oFileDialog.ShowDialog()
        If result1 = Windows.Forms.DialogResult.OK Then
            cFiName = oFileDialog.FileName       ' 当 oFileDialog.CheckFileExists = true 时，按打开钮时已检查文件存在，所以这里无须再检查
            ' XML import replaces every current category, so the user confirms first.
            result1 = MessageBox.Show("此操作是用选中文件内的分类设置替换当前分类，是否执行替换操作？" & vbCrLf & vbCrLf & _
                        "按『是』键时替换； 按『否』键取消操作。", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result1 <> DialogResult.Yes Then
                cFiName = Nothing
            End If
        Else
            cFiName = Nothing
        End If

        If Not (cFiName Is Nothing) Then
            If cFiName = "" Then
                Exit Sub
            Else
                Dim otbFromXml As DataTable = modXmlFile.XmlToTable(cFiName)
                ' Rows take this form's bmc; Deleted marks survive, every other row becomes
                ' AddRow, so after the delete-all each is inserted afresh and Deleted rows still
                ' produce DELETE statements.
                For Each oWj2Row As DataRow In otbFromXml.Rows
                    oWj2Row("bmc") = Me.zc_Bmc
                    If oWj2Row("Tmp_nState") Is System.DBNull.Value OrElse oWj2Row("Tmp_nState") <> enuRowState.Deleted Then
                        oWj2Row("Tmp_nState") = enuRowState.AddRow
                    End If
                Next
                otbFromXml.AcceptChanges()
                ' The new view adds Tmp_nState if the file lacks it, and the tree is rebuilt from
                ' that view.
                Me.zo_wj2View = Me.z_CreaWj2View(otbFromXml)
                Me.FlTreeView.z_New(Me.zo_wj2View, 0, 1)
                Me.zl_IsEdited = True
                Me.zl_InputXml = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Parses indented lines into nodes under the first root, then writes all new nodes to the
    ''' table in one batch; j holds the previous line's indentation and decides each line's parent.
    ''' </summary>
    Public Sub z_AddStrToTree(ByVal cStr1 As String)
        Dim i, j, nTemp As Integer
        Dim nTempLen As Integer
        Dim aStrItems() As String = namArrays.StrToArr(cStr1, True)
        Dim aFlsm1() As String
        Dim aWjfl1() As String

        If aStrItems Is Nothing OrElse aStrItems.Length <= 0 Then Exit Sub

        aFlsm1 = Nothing
        aWjfl1 = Nothing
        i = -1: j = 0
        Dim oReNode As TreeNode = Nothing
        Dim oParenTNode As TreeNode = Me.FlTreeView.Nodes(0)
        For nTemp = 0 To aStrItems.Length - 1
            If aStrItems(nTemp).Trim() = "" Then Continue For
            nTempLen = aStrItems(nTemp).Length - aStrItems(nTemp).TrimStart().Length

            ' Trace: "A" (0 spaces) goes under the root, "  B" (2) under A, "    C" (4) under B,
            ' then "D" (0) climbs from C by 4 spaces back to the root. A one-space change keeps
            ' the same parent.
            If nTempLen >= j + conPreSpaceLen Then          ' 若当次比前次多于 conPreSpaceLen个空格，则为其子
                oParenTNode = oReNode
            ElseIf nTempLen <= j - conPreSpaceLen Then      ' 若当次比前次少于 conPreSpaceLen个空格或以上，则为前次的前面层，即上层
                oParenTNode = z_GetPareNode(oReNode, j - nTempLen)
            End If
            oReNode = z_AddNode2(oParenTNode, aStrItems(nTemp).Trim())

            j = aStrItems(nTemp).Length - aStrItems(nTemp).TrimStart().Length

            i += 1
            ReDim Preserve aFlsm1(i)
            aFlsm1(i) = oReNode.Text
            ReDim Preserve aWjfl1(i)
            aWjfl1(i) = oReNode.Name.Substring(2)       ' 节点名称前二位为前缀
        Next
        Me.FlTreeView.Nodes(0).ExpandAll()
        ' The rows are added after the tree, with each code taken from the node name and used as
        ' sort key too.
        If Not (aFlsm1 Is Nothing) Then z_AddWj2RowV(aFlsm1, aWjfl1)        ' 写入表
    End Sub

    ''' <summary>
    ''' Climbs one step to the node's own parent, then one more for every two spaces of outdent;
    ''' returns Nothing if it runs past the top.
    ''' </summary>
    Private Function z_GetPareNode(ByVal oModNode As TreeNode, ByVal nMinusLen As Integer) As TreeNode
        Dim i, nTimes, nLeft As Integer
        If oModNode Is Nothing Then Return Nothing

        nLeft = 0
        nTimes = Math.DivRem(nMinusLen, conPreSpaceLen, nLeft)        ' 只可整除，nLeft为0
        Dim oParentNode As TreeNode = Nothing
        ' An outdent of 4 gives nTimes 2, so the loop walks three parents: from C to B, A and the
        ' root.
        For i = 0 To nTimes
            If i = 0 Then
                oParentNode = oModNode.Parent
            Else
                oParentNode = oParentNode.Parent
            End If
            If oParentNode Is Nothing Then Exit For
        Next
        Return oParentNode
    End Function

    Private Function z_AddNode2(ByVal oPareNode As TreeNode, ByVal cNodeText_new As String) As TreeNode
        Dim cNodeName_new As String = ""
        Dim cNodeText2 As String
        Dim oretNode As TreeNode

        ' An empty tree gets the prefix plus "01"; otherwise the lowest free two-digit suffix is
        ' taken, checked against the parent's child nodes in the tree rather than against the
        ' table as z_AddNode does.
        If Me.FlTreeView.Nodes.Count <= 0 Then
            cNodeName_new = Me.conNode_pre & "01"
        Else
            Dim i As Integer = 0
            Dim lTestRe As Boolean = True

            While lTestRe
                i += 1      ' 0 < i < 100
                If i >= 100 Then
                    MessageBox.Show("该级的分类数量已经饱和，不能添加新分类！" & vbCrLf & vbCrLf & _
                        "注：每一级的分类数量不能超过 99 个。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return Nothing
                End If
                If oPareNode Is Nothing Then
                    cNodeName_new = Me.conNode_pre & Me.z_NumToTwo(i)
                    lTestRe = Me.FlTreeView.Nodes.ContainsKey(cNodeName_new)
                Else
                    cNodeName_new = oPareNode.Name & Me.z_NumToTwo(i)
                    lTestRe = oPareNode.Nodes.ContainsKey(cNodeName_new)
                End If
            End While

        End If

        ' A blank text still gets a default label.
        If cNodeText_new = "" Then
            cNodeText2 = "新增节点"
        Else
            cNodeText2 = cNodeText_new
        End If
        If oPareNode Is Nothing Then
            oretNode = Me.FlTreeView.Nodes.Add(cNodeName_new, cNodeText2)
        Else
            oretNode = oPareNode.Nodes.Add(cNodeName_new, cNodeText2)
        End If

        Return oretNode
    End Function

    Private Function z_GetTreeItems(ByVal oTreeV As TreeView) As String
        Dim cRe As String = ""
        ' Only the children of the first root are written, not the root itself, one block per
        ' child joined by line breaks.
        If Me.FlTreeView.Nodes.Count <= 0 Then Return ""
        Dim cNodeItems As String
        Dim oRootNode As TreeNode = Me.FlTreeView.Nodes(0)

        For Each oNode As TreeNode In oRootNode.Nodes
            cNodeItems = z_GetNodeItems(oNode, 0)
            If cNodeItems <> "" Then
                If cRe <> "" Then cRe &= vbCrLf
                cRe &= cNodeItems
            End If
        Next
        Return cRe
    End Function

    ''' <summary>
    ''' Preorder walk: each level adds two spaces, so root child "A" with child "B" gives "A" and "
    ''' B"; a node with blank text is written by its name instead.
    ''' </summary>
    Private Function z_GetNodeItems(ByVal oNode As TreeNode, ByVal nPreLen As Integer) As String
        Dim cRe As String
        If oNode.Text.Trim = "" Then
            cRe = Space(nPreLen) & oNode.Name
        Else
            cRe = Space(nPreLen) & oNode.Text.Trim
        End If
        If oNode.Nodes.Count > 0 Then
            For Each oNode1 As TreeNode In oNode.Nodes
                cRe &= vbCrLf & z_GetNodeItems(oNode1, nPreLen + conPreSpaceLen)
            Next
        End If
        Return cRe
    End Function

End Class
