' Confirms and runs deletion of the records selected in a forFileManager form. On Shown it takes
' the selected rows, the current folder row and the main grid's sort from that form, fills its own
' grid, and closes itself when nothing is selected, the folder row is missing, or the project
' right is below qx_bj. Moving through the grid refreshes a position counter and an
' attachment-names line. Confirming turns the checkbox and radio state into a delete mode, passes
' the rows to modDeleteFile.z_DeleteFile, reports rows left undeleted, and closes.
Imports System.ComponentModel
Imports dllLihe_cj
Public Class forDeleteFile

    Private zo_WaitMess As Label

    Private wj1View As DataView                             ' 1号文件的记录集

    Private zn_Reccount As Integer                          ' 选中的记录数，-2：不在正确的数据记录集中
    ''' <summary>
    ''' Shown sets this to -1 before its first refresh, so z_ShowState always finds a changed
    ''' position and fills the counter and attachment line.
    ''' </summary>
    Private zn_RowPosition As Integer = 0                   ' 当前记录的行号

    Private za_DelRqsj() As String = Nothing                ' 删除的日期时间备份

    Private zo_forFileMana As forFileManager

    '-------------------------------------------------------------
    ' 功能：窗体初始化
    '
    Public Sub New()
        ' 该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        zo_forFileMana = My.Forms.forFileManager
    End Sub

    ''' <summary>
    ''' Everything read in Shown comes from zo_forFileMana, so the owning form must be set here; the
    ''' parameterless constructor falls back to the default My.Forms instance.
    ''' </summary>
    Public Sub New(ByVal oforFileMana As forFileManager)

        ' 该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        zo_forFileMana = oforFileMana
    End Sub

    '-------------------------------------------------------------
    ' 功能：窗体载入，进行初始化操作
    ' 参数：sender 事件的发送方；e 事件的对象
    '
    Private Sub forDeleteFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.HelpProvider1.SetHelpKeyword(Me, "25")

        ' The wait-message label is kept so z_Delete can hand it to modDeleteFile.z_DeleteFile.
        zo_WaitMess = modNoWaitMess.ShowMess("", SpliBottom.Panel1)

        CjWj1Grid1.BorderStyle = BorderStyle.Fixed3D
        ' With single selection, CurrentRow is the one row whose counter and attachments
        ' z_ShowState shows.
        CjWj1Grid1.MultiSelect = False
    End Sub

    Private Sub forDeleteFile_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim cSort As String
        Dim wj5RowV As DataRowView

        ' 查找选中行的记录集
        wj1View = zo_forFileMana.GetSeleDtView()
        ' Close in Shown does not stop this handler, so Exit Sub is needed to skip the remaining
        ' setup.
        If wj1View Is Nothing OrElse wj1View.Table.Rows.Count <= 0 Then
            MessageBox.Show("没有选中要删除的记录！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        zn_Reccount = wj1View.Table.Rows.Count
        If zn_Reccount <= 1 Then
            butConfirm.Text = "删除"
        End If

        ' 当前选中的资料夹
        wj5RowV = zo_forFileMana.wj5RowV
        Dim wj1bView As DataView = zo_forFileMana.wj1bView

        ' The wj5RowV IsNot Nothing guard is needed because the null check that closes the form
        ' only comes later. When bmc is "998", preselecting radiDelSqjl makes z_Delete use mode 2
        ' and skip its confirmation prompt.
        If wj5RowV IsNot Nothing AndAlso wj5RowV("bmc").ToString.Trim = "998" Then
            Panel1.Visible = True
            radiDelSqjl.Checked = True
        End If

        ' The grid is first set up from the main form's view, then filled with only the selected
        ' rows.
        CjWj1Grid1.FrashGridView(wj1bView)      ' wj1bView: 与主GridView相联的
        CjWj1Grid1.FrashData(wj1View, "")       ' wj1View : 选中行的

        ' 设置排序
        If zo_forFileMana.CjWj1Grid1.SortedColumn IsNot Nothing Then
            ' The main grid's column and order are turned into a sort-field string and back into a
            ' struct; the sort is applied only when that yields a column name.
            cSort = modSortField.SortToBpxzd(zo_forFileMana.CjWj1Grid1.SortedColumn.Name, _
                CInt(zo_forFileMana.CjWj1Grid1.SortOrder))

            Dim ostruGridSort As modSortField.struGridSort = modSortField.BpxzdToSort(cSort)

            If ostruGridSort.cColName.Length > 0 Then
                CjWj1Grid1.Sort(CjWj1Grid1.Columns(ostruGridSort.cColName), ostruGridSort.nSortDirection)
            End If
        End If

        zn_RowPosition = -1
        CjWj1Grid1_CurrentCellChanged(New Object, New EventArgs)

        If wj5RowV Is Nothing Then
            MessageBox.Show("当前信息库的连接线路已断，不能删除数据！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        ' 对当前项目有修改权限才可修改
        If wj5RowV("XmQx_i") < Enums.XmAccessQx.qx_bj Then
            MessageBox.Show("用户对当前项目的数据没有修改权限，不能删除数据！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        ' 如果是日志文件，只能被彻底删除
        If zo_forFileMana.zc_Wjfl = "zzzzzz" Then
            ' A disabled checkbox cannot be switched on, so mode 1 (the checkbox mode in z_Delete)
            ' cannot be chosen here.
            CjCheckBox1.Enabled = False
        End If

        z_CtrlsBuju_bc()
    End Sub

    Private Sub forDeleteFile_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        Help.ShowHelp(Me, "ZalvofenHelp.chm", HelpNavigator.TopicId, "25")
    End Sub

    '-------------------------------------------------------------
    ' 功能：删除记录
    ' 参数：sender 事件的发送方；e 事件的对象
    '
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        ' Disabling the button while z_Delete runs blocks a second click from starting another
        ' deletion.
        butConfirm.Enabled = False
        z_Delete()
        butConfirm.Enabled = True
    End Sub

    '-------------------------------------------------------------
    ' 功能：CjWj1Grid 当前行改变
    '
    Private Sub CjWj1Grid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CjWj1Grid1.CurrentCellChanged
        ' 不在正确的数据记录集中
        If zn_Reccount = -2 Then Return

        z_ShowState()
    End Sub

    '-------------------------------------------------------------
    ' 功能：窗体变形
    ' 参数：sender 事件的发送方；e 事件的对象
    '
    Private Sub forDeleteFile_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        texLjwjNames.Width = SpliDele.Width - texLjwjNames.Left - 5
        texRecord.Left = SpliDele.Width - texRecord.Width - 11
    End Sub

    '-------------------------------------------------------------
    ' 功能：显示当前行号/总行数
    '
    Private Sub z_CurRecord()
        Dim j As Integer

        ' CurrentRow.Index is zero-based, so the third of 5 rows shows "3／5".
        j = CjWj1Grid1.CurrentRow.Index + 1
        texRecord.Text = j.ToString & "／" & zn_Reccount.ToString
    End Sub

    '-------------------------------------------------------------
    ' 功能：显示状态
    '
    Private Sub z_ShowState()
        Dim oWj1RowV As DataRowView
        Dim cFilNames As String

        If zn_Reccount = 0 Then
            butConfirm.Focus()
            texLjwjNames.Text = ""
        Else
            ' 没有改变行位置不刷新
            If Not zn_RowPosition = BindingContext(wj1View).Position Then

                If CjWj1Grid1.CurrentRow Is Nothing Then Exit Sub

                zn_RowPosition = CjWj1Grid1.CurrentRow.Index

                z_CurRecord()

                oWj1RowV = wj1View(zn_RowPosition)
                ' Only a non-blank filenames value is converted by FilenamesToNames; a blank one
                ' clears the line.
                cFilNames = oWj1RowV("filenames").Trim
                If cFilNames.Length > 0 Then
                    texLjwjNames.Text = "附件: " & FilenamesToNames(cFilNames)
                Else
                    texLjwjNames.Text = ""
                End If
            End If
        End If
    End Sub

    '-------------------------------------------------------------
    ' 功能：删除记录
    '
    Private Sub z_Delete()
        Dim cReMess As String                     ' 返回消息
        Dim nDeleType As Integer                 ' 删除的方式
        ' 其他变量
        Dim nNotDel As Integer

        ' 没有选择存放到废纸篓并且没有选择删除书签
        If Not CjCheckBox1.Checked AndAlso Not radiDelSqjl.Checked Then
            Dim nResult As Integer
            nResult = MessageBox.Show("共计有 " & zn_Reccount.ToString & " 条记录要被删除。" & vbNewLine & _
                "注：删除的记录（包括附件）将不进""回收站""被彻底删除！" & vbNewLine & vbNewLine & _
                "是否执行删除操作？" _
                , "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If nResult = DialogResult.No Then Exit Sub
        End If

        nDeleType = 0
        ' When both the checkbox and the radio button are on, the checkbox wins and the mode is 1.
        If CjCheckBox1.Checked Then
            nDeleType = 1
        Else
            If radiDelSqjl.Checked Then
                nDeleType = 2
            End If
        End If

        nNotDel = 0
        ' nNotDel is reset to 0 before the call and read afterwards as the number of rows left
        ' undeleted.
        cReMess = modDeleteFile.z_DeleteFile(zo_forFileMana, wj1View, zo_WaitMess, nDeleType, nNotDel)

        If cReMess = "" Then
            ' Only when no message came back: with 5 rows, nNotDel 5 reports no delete right at
            ' all, and nNotDel 2 reports that 2 rows were kept.
            If wj1View.Count - nNotDel <= 0 Then
                cReMess = "用户对选中的记录没有删除权限！"
            Else
                If nNotDel > 0 Then
                    cReMess = "用户对有些记录没有删除权限，因此有 " & nNotDel.ToString & " 行记录没有被删除！"
                End If
            End If
        End If
        If cReMess <> "" Then
            MessageBox.Show(cReMess, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' The form is closed whether or not a warning was shown.
        z_close(1)
    End Sub

    '-------------------------------------------------------------
    ' 功能：调整窗体中控件的布局
    '
    Private Sub z_CtrlsBuju_bc()
        ' Below 110 the designer layout is kept unchanged.
        If shaSysSizeLarge < 110 Then Exit Sub

        Dim nBottomHeight As Integer
        Dim nNewDistance As Integer
        Dim nPlusHeight As Integer

        nBottomHeight = SpliDele.Height - SpliDele.SplitterDistance

        ' 按系统尺寸比例修正控件大小
        nPlusHeight = nBottomHeight * (shaSysSizeLarge / 100 - 1)
        nNewDistance = SpliDele.SplitterDistance - nPlusHeight
        SpliDele.SplitterDistance = nNewDistance

        ' The size handler is called again so the text boxes fit the new splitter layout.
        forDeleteFile_SizeChanged(New Object, New EventArgs)
    End Sub

End Class
