''' <summary>
''' Lets the user maintain the list of template records for one department, held in a DataView
''' shared with the caller, and the template files that go with them. The user can add, rename and
''' delete rows, choose each row's output field names, and have each template file downloaded,
''' rebuilt or opened under a local temporary folder. Edits stay in the in-memory table until
''' Confirm. Confirm first deletes the database rows whose numbers were queued by deletes, then
''' inserts or updates each added or modified row, rebuilds headers where the field list changed,
''' uploads every row's file, accepts the changes and closes with OK. A temporary Boolean column,
''' Tmp_lYbgs, marks rows whose field list changed; the constructor adds it and FormClosing removes
''' it, and FormClosing also rejects all table changes unless the result is OK.
''' </summary>
Public Class forFilesOu2
    Inherits dllLihe_cj2.for_Mod1
    ''' <summary>
    ''' Wait-message label created in Load and passed on to modOutExcel.z_OutExce_Yb whenever a
    ''' template file is built or opened.
    ''' </summary>
    Dim zo_WaitMess As Label

    Dim zo_Wj1dView As DataView
    ''' <summary>
    ''' Row position requested by the caller; it is applied only once, in Shown, through
    ''' z_FreshGrid.
    ''' </summary>
    Dim zn_RowIndex As Integer
    ''' <summary>
    ''' Set to True in Confirm when queued deletes exist or any row is Added or Modified, and reset
    ''' to False when the dialog closes without OK; it is public so the caller can read it after the
    ''' dialog returns.
    ''' </summary>
    Public zl_Wj1dEdited As Boolean = False

    ''' <summary>
    ''' Folder from which modFilesOu2.z_GetTempYbFile builds a template's local file path out of its
    ''' name.
    ''' </summary>
    Dim zc_YbTmpPath As String
    Dim zc_YbmcOld As String 'butEdit时，从TexWjmc中放入，butsave时，用它与TexWjMf相比，样板是否变名
    ''' <summary>
    ''' Captured once when the form is created, so every upload in one Confirm passes the same time
    ''' value.
    ''' </summary>
    Dim zt_TimeNow As Date = Now


    ''' <summary>
    ''' This overload takes the row, the trimmed department string from wj5RowV("bmc") and wj1bView
    ''' from the file manager; otherwise it behaves like the other constructor.
    ''' </summary>
    Public Sub New(ByVal oforFileMana As forFileManager, ByVal oWj1dView As DataView, _
                         ByVal nRowIndex As Integer, ByVal cYbTmpPath As String, ByVal aZdmc As String())
        InitializeComponent()
        zo_Wj8RowV = oforFileMana.Wj8RowV
        zc_Bmc_ks = oforFileMana.wj5RowV("bmc").Trim
        zo_Wj1bView = oforFileMana.wj1bView
        zo_Wj1dView = oWj1dView
        ' Adds the working flag column to the caller's shared table. FormClosing removes it again,
        ' so a second dialog on the same table can only be built after this one has closed; adding
        ' it twice throws. Without a view (the source table could not be reached) Shown warns and closes.
        Dim oColumn As DataColumn = New DataColumn("Tmp_lYbgs", GetType(Boolean))
        If Not zo_Wj1dView Is Nothing Then zo_Wj1dView.Table.Columns.Add(oColumn)
        zn_RowIndex = nRowIndex
        zc_YbTmpPath = cYbTmpPath
        ' When this array is non-empty, Shown opens the dialog on a new row with these fields
        ' already checked.
        za_NewZdmc = aZdmc
    End Sub

    Dim za_YbbhDel As String() '删除时，保存被删除wj1d记录的“样板编号”
    ''' <summary>
    ''' Row passed to every claDatumBusi call; its xxkbh field also selects the field list in Shown
    ''' and the purpose in z_OutExcel.
    ''' </summary>
    Dim zo_Wj8RowV As DataRowView
    Dim zc_Bmc_ks As String 'zc_Bmc_ks指被调用时的“当前表部门串”
    Dim zo_Wj1bView As DataView
    Dim za_NewZdmc As String()

    ''' <summary>
    ''' The caller supplies each value directly; the flag column is added under the same rule as in
    ''' the other constructor.
    ''' </summary>
    Public Sub New(ByVal oWj8RowV As DataRowView, ByVal cBmc_ks As String, ByVal oWj1bView As DataView, _
                   ByVal oWj1dView As DataView, ByVal nRowIndex As Integer, ByVal cYbTmpPath As String, ByVal aZdmc As String())
        InitializeComponent()
        zo_Wj8RowV = oWj8RowV
        zc_Bmc_ks = cBmc_ks
        zo_Wj1bView = oWj1bView
        zo_Wj1dView = oWj1dView
        Dim oColumn As DataColumn = New DataColumn("Tmp_lYbgs", GetType(Boolean))
        If Not zo_Wj1dView Is Nothing Then zo_Wj1dView.Table.Columns.Add(oColumn)
        zn_RowIndex = nRowIndex
        zc_YbTmpPath = cYbTmpPath
        za_NewZdmc = aZdmc
    End Sub

    Private Sub forFilesOu2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.SetHelpKeyword(Me, "281")

        zo_WaitMess = dllLihe_cj.modNoWaitMess.ShowMess("", Me)
    End Sub

    Private Sub forFilesOu2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If zo_Wj1dView Is Nothing Then
            '当连接源数据表错误时，显示此警告，1,网络不通，2,没有指定的表
            MessageBox.Show("连接源数据表错误，可能是网络不通，将关闭本对话框！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Return
        End If

        ' The item name and file class come from the strip chosen by xxkbh, and they are passed
        ' with wj1bView to fill the field checklist.
        Dim oXxkCMStrip As modXxkCMStripCrea.claXmFlCMStrip = modXxkCMStripAcce.GetXmFlCMStrip(zo_Wj8RowV("xxkbh"))
        Dim cXmmc As String = oXxkCMStrip.zc_xmmc
        Dim cWjfl As String = oXxkCMStrip.zc_wjfl
        CjCheckGrid5.z_Load(zo_Wj1bView, cXmmc, cWjfl)

        ' The grid must be bound before the start mode is chosen, because z_NewYbwjEdit and
        ' z_RowChanged both work on the binding's current row.
        z_FreshGrid(zn_RowIndex)
        ' There are three start cases. Fields from the caller give a new row in edit mode. An
        ' empty view leaves only Add usable. Otherwise the checklist shows the current row's
        ' fields.
        If Not za_NewZdmc Is Nothing AndAlso za_NewZdmc.Length > 0 Then
            z_NewYbwjEdit(za_NewZdmc)
        ElseIf zo_Wj1dView.Count <= 0 Then
            z_EditMode2()
        Else
            z_RowChanged()
        End If
    End Sub

    ''' <summary>
    ''' Unbinds the grid and name box, then rebinds both to the same view through the form's
    ''' BindingContext so they share one position. It then hooks PositionChanged, sets the start row
    ''' and leaves edit mode.
    ''' </summary>
    Private Sub z_FreshGrid(ByVal RowIndex As Integer)
        DataGridView1.DataMember = Nothing
        DataGridView1.DataSource = Nothing
        DataGridView1.DataBindings.Clear()
        TexWjmc.DataBindings.Clear()
        TexWjmc.Text = ""

        Dim oBind As BindingManagerBase = Me.BindingContext.Item(zo_Wj1dView)
        ' The handler keeps Previous/Next and the checklist in step with whichever row becomes
        ' current.
        AddHandler oBind.PositionChanged, AddressOf BindingManagerBase_PositionChanged

        DataGridView1.AutoGenerateColumns = False
        DataGridView1.Columns("ybmc").DataPropertyName = "ybmc"
        DataGridView1.DataSource = zo_Wj1dView
        TexWjmc.DataBindings.Add("text", zo_Wj1dView, "ybmc")

        If zo_Wj1dView.Count > 0 Then
            ' For example, with 3 rows a RowIndex of 1 selects the second row, and a RowIndex of
            ' -1 falls back to position 0.
            If zo_Wj1dView.Count >= RowIndex AndAlso RowIndex >= 0 Then
                Me.BindingContext(zo_Wj1dView).Position = RowIndex
            Else
                Me.BindingContext(zo_Wj1dView).Position = 0
            End If
        End If

        z_EditMode(False)
    End Sub

    ''' <summary>
    ''' Clears every check, then re-checks the names stored in the row's ybgs string after
    ''' namArrays.StrToArr splits it. With no row or an empty ybgs, the list stays unchecked.
    ''' </summary>
    Private Sub z_RowChanged()
        CjCheckGrid5.z_CheckClear()
        Dim oWj1dRowV As DataRowView = z_GetWj1dRowV()

        If oWj1dRowV Is Nothing Then Return

        Dim cYbgs As String = oWj1dRowV("ybgs")
        If cYbgs.Length <= 0 Then Return
        Dim aZdmcChecked As String() = dllCommon_cj.namArrays.StrToArr(cYbgs, False)
        CjCheckGrid5.z_CheckSet(aZdmcChecked)
    End Sub

    ''' <summary>
    ''' True disables navigation and the record buttons and enables the name box, checklist, Save
    ''' and Cance2; False does the reverse and works out Previous/Next from the position. Because
    ''' Cancel is disabled in edit mode, FormClosing refuses to close then.
    ''' </summary>
    Public Sub z_EditMode(ByVal OnOff As Boolean)
        DataGridView1.Enabled = Not OnOff
        butConfirm.Enabled = Not OnOff
        butCancel.Enabled = Not OnOff
        butOpen.Enabled = Not OnOff
        butEdit.Enabled = Not OnOff
        butAdd.Enabled = Not OnOff
        butDelete.Enabled = Not OnOff

        If OnOff Then
            butPrevious.Enabled = Not OnOff
            butNext.Enabled = Not OnOff
        Else
            z_PrevNextEnabled()
        End If

        TexWjmc.Enabled = OnOff
        CjCheckGrid5.Enabled = OnOff
        butSave.Enabled = OnOff
        butCance2.Enabled = OnOff

        If OnOff Then
            ' The name before editing is kept so that butSave_Click can pass it to z_YbmcChange
            ' and detect a rename.
            zc_YbmcOld = TexWjmc.Text.Trim
        Else
            DataGridView1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Used when the view has no rows: it turns off only the buttons that need a current row and
    ''' leaves Add enabled.
    ''' </summary>
    Private Sub z_EditMode2()
        butOpen.Enabled = False
        butEdit.Enabled = False
        butDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' For example, with 3 rows, position 0 gives Previous off and Next on, and position 2 gives
    ''' Previous on and Next off; with 0 or 1 rows both are off.
    ''' </summary>
    Private Sub z_PrevNextEnabled()
        If zo_Wj1dView.Count > 1 Then
            If Me.BindingContext(zo_Wj1dView).Position = 0 Then
                butPrevious.Enabled = False
                butNext.Enabled = True
            ElseIf Me.BindingContext(zo_Wj1dView).Position = zo_Wj1dView.Count - 1 Then
                butPrevious.Enabled = True
                butNext.Enabled = False
            Else
                butPrevious.Enabled = True
                butNext.Enabled = True
            End If
        Else
            butPrevious.Enabled = False
            butNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' modFilesOu2 appends the row. Moving to the last position makes it the current row, which is
    ''' then returned, and the move also runs z_RowChanged through PositionChanged.
    ''' </summary>
    Private Function z_AddNewRow() As DataRowView
        modFilesOu2.z_AddNewRow(zo_Wj1dView, zc_Bmc_ks)
        Me.BindingContext(zo_Wj1dView).Position = zo_Wj1dView.Count - 1
        Return z_GetWj1dRowV()
    End Function

    ''' <summary>
    ''' Removes the current row locally. It deletes the row's temporary file, queues its ybbh when
    ''' the row already exists in the database, and deletes the row from the view. The database
    ''' itself is changed only in z_Wj1dDelete during Confirm.
    ''' </summary>
    Private Sub z_Wj1dViewDel()
        Dim cYbName As String

        Dim oWj1dRowV As DataRowView = z_GetWj1dRowV()
        cYbName = modFilesOu2.z_GetTempYbFile(zc_YbTmpPath, oWj1dRowV("ybmc").ToString.Trim)
        If System.IO.File.Exists(cYbName) Then
            dllLihe_cj.modFileSystem.FileSysOperation(cYbName, "", dllLihe_cj.Enums.DatumOperDetail.ybwjClear, False)
        End If

        oWj1dRowV.Row.EndEdit() '按照网上资料，无变化也要先EndEdit掉，否则，Delete无效！

        ' An Added row has no database record yet, so only rows loaded from the database are
        ' queued for deletion.
        If oWj1dRowV.Row.RowState <> DataRowState.Added Then
            Dim nYbbhLen As Integer = 0
            If Not za_YbbhDel Is Nothing AndAlso za_YbbhDel.Length > 0 Then nYbbhLen = za_YbbhDel.Length
            ' The array grows by one each time: with 2 numbers queued, nYbbhLen is 2, the array
            ' becomes 3 elements, and the new number goes to index 2.
            ReDim Preserve za_YbbhDel(nYbbhLen)
            za_YbbhDel(nYbbhLen) = oWj1dRowV("ybbh")
        End If

        oWj1dRowV.Delete()
        ' The checklist is refreshed for the row that is now current; once the view is empty, the
        ' row-dependent buttons are disabled.
        z_RowChanged()
        If zo_Wj1dView.Count <= 0 Then z_EditMode2()
    End Sub

    ''' <summary>
    ''' Runs at the start of Confirm. For each queued template number it deletes the department's
    ''' wj1d record, and it deletes the stored template file only when that delete affected a row.
    ''' </summary>
    Private Sub z_Wj1dDelete()
        Dim cBmc As String = zc_Bmc_ks

        Dim cSql As String
        Dim i As Integer
        Dim cYbmc As String
        If Not za_YbbhDel Is Nothing AndAlso za_YbbhDel.Length > 0 Then
            zl_Wj1dEdited = True
            For i = 0 To za_YbbhDel.Length - 1
                cSql = "Delete From wj1d Where bmc='" & cBmc.Replace("'", "''") & "' AND ybbh=" & CInt(za_YbbhDel(i)).ToString
                Dim nAffectCount As Integer = claDatumBusi.ChangeTable(zo_Wj8RowV, cSql)

                If nAffectCount > 0 Then
                    ' The stored file name is built from the template number with z_GetYbName, the
                    ' same way it is built for downloads and uploads.
                    cYbmc = modFilesOu2.z_GetYbName(za_YbbhDel(i))
                    claDatumBusi.YbwjDelete(zo_Wj8RowV, zc_Bmc_ks, cYbmc)
                End If
            Next
        End If
    End Sub

    Private Function z_GetWj1dRowV() As DataRowView
        ' With no rows there is no current item, so Nothing is returned instead of asking the
        ' binding manager.
        If zo_Wj1dView.Count = 0 Then Return Nothing
        Return Me.BindingContext(zo_Wj1dView).Current
    End Function

    ''' <summary>Rebuilds the headers of the current row's template file and/or opens the file.</summary>
    ''' <param name="lTitleChanged">是否须要执行增加表头</param>
    ''' <param name="lOpen">是否要打开样板文件</param>
    Private Function z_OutExcel(ByVal lTitleChanged As Boolean, ByVal lOpen As Boolean) As Integer
        ' Returns 0 without any work when neither a header rebuild nor an open is asked for;
        ' otherwise it returns whatever z_OutExce_Yb returns.
        Dim nAppRtn As Integer = 0
        If Not lTitleChanged AndAlso Not lOpen Then Return nAppRtn

        Dim aZdmc As Array = CjCheckGrid5.z_GetSxZdmc
        If aZdmc Is Nothing Then
            MessageBox.Show("没有选择要输出的‘字段名称’！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return nAppRtn
        End If

        Dim oWj1dRowV As DataRowView = z_GetWj1dRowV()
        Dim nYbbh As Integer = oWj1dRowV("ybbh")
        Dim cYbmc As String = oWj1dRowV("Ybmc").ToString.Trim
        Dim cTmpFile As String = modFilesOu2.z_GetTempYbFile(zc_YbTmpPath, cYbmc)

        ' The stored template is downloaded into the temporary path only when there is no local
        ' copy and the row already exists in the database.
        If Not System.IO.File.Exists(cTmpFile) AndAlso oWj1dRowV.Row.RowState <> DataRowState.Added Then
            claDatumBusi.YbwjDownLoad(zo_Wj8RowV, zc_Bmc_ks, modFilesOu2.z_GetYbName(nYbbh), cTmpFile)
        End If

        Dim lExistYbWj As Boolean
        If System.IO.File.Exists(cTmpFile) Then
            lExistYbWj = True
        Else
            lExistYbWj = False
            ' The folder is created so that z_OutExce_Yb can write a new file into it.
            Dim cDir As String = System.IO.Path.GetDirectoryName(cTmpFile)
            If Not System.IO.Directory.Exists(cDir) Then System.IO.Directory.CreateDirectory(cDir)
        End If

        If lOpen Then
            ' When the file exists and its headers need no change, the file is simply opened and
            ' the rebuild is skipped.
            If lExistYbWj AndAlso Not lTitleChanged Then
                dllLihe_cj2.modOpenFile.OpenFileID(cTmpFile)
                Return nAppRtn
            End If
        End If

        ' xxkmc is passed only when there is still no local file; otherwise an empty string is
        ' passed.
        Dim cXxkmc As String = If(Not cTmpFile Is Nothing AndAlso System.IO.File.Exists(cTmpFile), "", zo_Wj8RowV("xxkmc").Trim)

        Dim ePurpose As dllLihe_cj.Enums.XxkPurpose = modXxkCMStripAcce.GetXxPurpose(zo_Wj8RowV("xxkbh"))
        ' The flag passed to z_OutExce_Yb is 1 only when the department string is not "403" and
        ' the purpose is stuJbBg; in every other case it is 0.
        If zc_Bmc_ks <> "403" AndAlso ePurpose = dllLihe_cj.Enums.XxkPurpose.stuJbBg Then
            nAppRtn = 1
        Else
            nAppRtn = 0
        End If
        Return modOutExcel.z_OutExce_Yb(lTitleChanged, lOpen, aZdmc, cTmpFile, cXxkmc, zo_WaitMess, nAppRtn)

    End Function

    ''' <summary>
    ''' Adds a new template row with the given fields checked and starts editing it.
    ''' </summary>
    ''' <remarks>由 Shown 在调用者传入字段列表时调用</remarks>
    Private Sub z_NewYbwjEdit(ByVal aNewZdmc As Object)
        z_AddNewRow()
        ' The checks are set after the row is added because the position move inside z_AddNewRow
        ' runs z_RowChanged, which clears the checklist.
        CjCheckGrid5.z_CheckSet(aNewZdmc)
        z_EditMode(True)
    End Sub

    Private Sub forFilesOu2_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Help.ShowHelp(Me, "SlwlHelp.chm", HelpNavigator.TopicId, "281")
    End Sub

    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAdd.Click
        z_AddNewRow()
        z_EditMode(True)
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MessageBox.Show("已无记录！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim dr As DialogResult
        dr = MessageBox.Show("删除当前行的样板文件？", "提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        If dr <> Windows.Forms.DialogResult.OK Then Return
        z_Wj1dViewDel()
    End Sub

    Private Sub butEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butEdit.Click
        z_EditMode(True)
    End Sub

    ''' <summary>
    ''' Save needs at least one checked field. It checks the name with z_IsOk_Ybmc and the rename
    ''' with z_YbmcChange, joins the fields into ybgs, and sets Tmp_lYbgs only when that string
    ''' really changed, so Open and Confirm later rebuild the headers.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSave.Click
        Dim aZdmcChecked As String() = CjCheckGrid5.z_CheckedZdmc
        If aZdmcChecked Is Nothing OrElse aZdmcChecked.Length = 0 Then
            MessageBox.Show("没有选择要输出的‘字段名称’！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Pushes the text typed in TexWjmc into the row's ybmc before it is read and checked.
        Me.BindingContext(zo_Wj1dView).EndCurrentEdit()

        Dim oWj1dRowV As DataRowView = z_GetWj1dRowV()
        Dim cYbmc As String = oWj1dRowV("ybmc").ToString.Trim
        If Not modFilesOu2.z_IsOk_Ybmc(zo_Wj1dView, cYbmc, 1) Then Return
        If Not modFilesOu2.z_YbmcChange(cYbmc, zc_YbmcOld, zc_YbTmpPath) Then Return
        Dim cYbgs As String = dllCommon_cj.namArrays.ArrToStr(aZdmcChecked, False)
        If cYbgs Is Nothing Then cYbgs = ""

        If oWj1dRowV("ybgs") <> cYbgs Then
            oWj1dRowV("ybgs") = cYbgs
            oWj1dRowV("Tmp_lYbgs") = True
        End If

        z_EditMode(False)
    End Sub

    Private Sub butCance2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCance2.Click
        ' Discards the pending binding edit first; a row whose ybgs is still empty is then removed
        ' instead of being kept.
        Me.BindingContext(zo_Wj1dView).CancelCurrentEdit()
        z_EditMode(False)
        Dim oWj1dRowV As DataRowView = z_GetWj1dRowV()
        If oWj1dRowV("ybgs") = "" Then z_Wj1dViewDel()
    End Sub

    Private Sub butPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPrevious.Click
        Me.BindingContext(zo_Wj1dView).Position -= 1
    End Sub
    Private Sub butNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butNext.Click
        Me.BindingContext(zo_Wj1dView).Position += 1
    End Sub

    Private Sub butOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOpen.Click
        Dim cMsg As String = "    打开样板文件后，可以设置行宽，列宽，字体，字颜色，背景，单元格字段，以及头三行的内容。" & vbCrLf & _
                             "    第四行是报表各列的抬头名称，可以变更抬头名称，但不能变更该行的用途！"

        Dim lNeedYwbt As Boolean
        Dim oWj1dRowV As DataRowView = z_GetWj1dRowV()

        ' Tmp_lYbgs is DBNull for rows that Save never marked, so it is tested for that before
        ' being compared.
        If Not oWj1dRowV("Tmp_lYbgs") Is System.DBNull.Value AndAlso oWj1dRowV("Tmp_lYbgs") = True Then
            cMsg &= vbCrLf & vbCrLf & _
            "注：当前的输出参数已经变更，样板文件的‘抬头名称’将自动被相应调整。"
            lNeedYwbt = True
        Else
            lNeedYwbt = False
        End If

        MessageBox.Show(cMsg, "提示  ")

        ' With a changed field list, the headers are rebuilt while the file is opened; otherwise
        ' an existing file is opened as it is.
        z_OutExcel(lNeedYwbt, True)
    End Sub

    Private Sub butConfirm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butConfirm.Click

        ' The queued deletes run before any insert or update, so a new row that reuses a deleted
        ' name or number meets no old record.
        z_Wj1dDelete() '如果没有，就啥都不干，有的话，就删除DB中的记录
        Dim cBmc As String = zc_Bmc_ks
        Dim cYbwjPath As String

        For i As Integer = 0 To zo_Wj1dView.Count - 1

            Dim oWj1dRowV As DataRowView = zo_Wj1dView.Item(i)
            Dim cYbmc As String = oWj1dRowV("ybmc").Trim
            Dim cUniqueKey As String = oWj1dRowV("UniqueKey").Trim
            Dim nYbbh As Integer = oWj1dRowV("Ybbh")


            Dim cYbgs As String = oWj1dRowV("ybgs").Trim

            Dim cSql1 As String = ""
            Dim cSql2 As String = ""
            If oWj1dRowV.Row.RowState = DataRowState.Added Then
                zl_Wj1dEdited = True
                ' An Added row is inserted with an empty ybgs, and the real field string is then
                ' written by the parameterised update in cSql2.
                cSql1 = "Insert Into wj1d (ybbh, ybmc, ybgs, uniquekey, bmc) Values (" & nYbbh.ToString & ", '" & oWj1dRowV("ybmc").Trim.Replace("'", "''") & "'" & ", ''" & ", '" & oWj1dRowV("uniquekey").Trim.Replace("'", "''") & "'" & ", '" & oWj1dRowV("bmc").Trim.Replace("'", "''") & "'" & ")"
                cSql2 = "Update wj1d Set ybgs= ? Where bmc='" & cBmc.Replace("'", "''") & "' AND UniqueKey='" & cUniqueKey.Replace("'", "''") & "'"

            ElseIf oWj1dRowV.Row.RowState = DataRowState.Modified Then
                zl_Wj1dEdited = True

                ' Comparing with the Original version means that a name edited and then set back
                ' to its loaded value sends no update.
                If oWj1dRowV.Row("ybmc", DataRowVersion.Original).ToString.Trim <> cYbmc Then
                    cSql1 = "Update wj1d Set ybmc='" & cYbmc.Replace("'", "''") & "' Where bmc='" & cBmc.Replace("'", "''") & "' AND UniqueKey='" & cUniqueKey.Replace("'", "''") & "'"
                End If

                If oWj1dRowV.Row("ybgs", DataRowVersion.Original).ToString.Trim <> cYbgs Then
                    cSql2 = "Update wj1d Set ybgs= ? Where bmc='" & cBmc.Replace("'", "''") & "' AND UniqueKey='" & cUniqueKey.Replace("'", "''") & "'"
                End If
            End If

            If cSql1 <> "" Then claDatumBusi.ChangeTable(zo_Wj8RowV, cSql1) '这是修改数据库的Sql语句执行
            If cSql2 <> "" Then claDatumBusi.ChangeTable(zo_Wj8RowV, cSql2, cYbgs) '这是修改数据库的Sql语句执行

            Dim lTitleChanged As Boolean
            If oWj1dRowV("Tmp_lYbgs") Is System.DBNull.Value OrElse oWj1dRowV("Tmp_lYbgs") = False Then
                lTitleChanged = False
            Else
                lTitleChanged = True
                ' z_OutExcel rebuilds the current row's template from the grid, so this row is made current.
                Me.BindingContext(zo_Wj1dView).Position = i
            End If
            ' This runs for every row; when lTitleChanged is False it returns at once, because
            ' lOpen is False.
            z_OutExcel(lTitleChanged, False)

            cYbwjPath = modFilesOu2.z_GetTempYbFile(zc_YbTmpPath, cYbmc)
            ' Every row's file is uploaded, including unchanged rows, all with the same
            ' zt_TimeNow.
            claDatumBusi.YbwjUpLoad(zo_Wj8RowV, zc_Bmc_ks, modFilesOu2.z_GetYbName(nYbbh), cYbwjPath, zt_TimeNow) '将样板文件上传向数库

        Next
        ' After this, the rows count as unchanged in the caller's table, and the queued changes
        ' are already in the database.
        zo_Wj1dView.Table.AcceptChanges()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK '代表传回主程序的值

        ' Closing goes through FormClosing, where a DialogResult of OK keeps the changes and only
        ' the flag column is removed.
        Me.Close()
    End Sub

    Private Sub BindingManagerBase_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        z_PrevNextEnabled()
        z_RowChanged()
    End Sub

    Private Sub forFilesOu2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' butCancel is disabled only in edit mode, so closing is refused until the edit is saved
        ' or cancelled.
        If Not butCancel.Enabled Then
            e.Cancel = True
        ElseIf Not zo_Wj1dView Is Nothing Then
            If Not Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
                ' RejectChanges acts on the whole shared table, so every add, edit and delete made
                ' in this dialog is rolled back.
                zo_Wj1dView.Table.RejectChanges()
                zl_Wj1dEdited = False
            End If
            ' The column added by the constructor is removed whatever the result, so the same
            ' table can be given to a later dialog.
            zo_Wj1dView.Table.Columns.Remove("Tmp_lYbgs")
        End If
    End Sub
End Class
