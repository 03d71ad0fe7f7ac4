' Lets the user pick the information libraries they may access and compact or re-index each chosen
' one. On show, permitted rows from shaWJ8_v are copied into an empty wj8 view that the grid binds
' to. Confirming first compacts the JL.sdf archive, then sends each selected row to the per-row
' packer. That packer sends libraries with DaType_n 0 to SQL Server index rebuilds and compacts
' the rest as SQL CE files. Names of the libraries that succeed are collected, and the last-clean
' date changes only when there is at least one.
Imports dllLihe_cj2.for_Model1
Imports dllLihe_cj2.modGloba2
Imports dllLihe_cj2.claPubuni2
Imports dllLihe_cj.modGlobal
Imports dllLihe_cj.modNoWaitMess

Imports dllCommon_cj.namDates
Imports dllCommon_cj.namText

Public Class forPackTable
    ''' <summary>
    ''' Holds the grid's rows; z_PackXxk reads them back through each selected row's DataBoundItem.
    ''' </summary>
    Dim zo_MyWj8View As DataView

    Private Sub forPackTable_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.SetHelpKeyword(Me, "11") '设置帮助主题

        texXxkPackTime.Text = cXxkPackTime '上次清理日期
    End Sub
    Private Sub forPackTable_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        z_FreshGrid()
        z_CtrlsBuju_Grid(DataGridView1)
    End Sub

    Private Sub butCancel_Click(sender As Object, e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub
    Private Sub z_FreshGrid()
        Dim cSql As String
        ' The always-false filter returns no rows, so the view gets only the wj8 column layout and
        ' is filled by hand below.
        cSql = "Select * from wj8 Where 1=2"
        zo_MyWj8View = claDatumBusi.GetJlView("wj8", cSql) '获取档案库表

        Dim oWj8RowV As DataRowView
        Dim oWj8Row As DataRow, cCol As String, n As Integer
        For Each oWj8RowV In shaWJ8_v
            ' Only libraries whose GetXxkQx value is 1 are copied, column by column by name, so
            ' every wj8 column must exist in shaWJ8_v.
            If modXxkCMStripAcce.GetXxkQx(CInt(oWj8RowV.Item("xxkbh"))) = 1 Then
                oWj8Row = zo_MyWj8View.Table.NewRow
                For n = 0 To zo_MyWj8View.Table.Columns.Count - 1
                    cCol = zo_MyWj8View.Table.Columns(n).ColumnName
                    oWj8Row.Item(cCol) = oWj8RowV.Item(cCol)
                Next
                zo_MyWj8View.Table.Rows.Add(oWj8Row)
            End If
        Next

        '显示网格
        If zo_MyWj8View Is Nothing OrElse zo_MyWj8View.Count <= 0 Then
            MessageBox.Show("没有可用的信息库！", "提示", _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close() : Exit Sub
        End If

        DataGridView1.AutoGenerateColumns = False '禁用自动生成列标题

        DataGridView1.Columns("xxkmc").DataPropertyName = "xxkmc"
        DataGridView1.Columns("xxklj").DataPropertyName = "xxklj"
        DataGridView1.DataSource = zo_MyWj8View

        ' Clears the default first-row selection; confirming with nothing selected only warns and
        ' keeps the form open.
        DataGridView1.CurrentRow.Selected = False
    End Sub
    Private Function z_PackXxk() As Integer
        Dim cPack_xxkmc As String
        Dim cSjkFile As String
        Dim n As Integer = 1
        If DataGridView1.SelectedRows.Count = 0 Then
            MessageBox.Show("没有选择信息库！", "提示", _
            MessageBoxButtons.OK, MessageBoxIcon.Warning) : Return 0
        End If

        Dim oLabMess As Label = ShowMess("正在执行‘清理’操作 ...", Me)

        cSjkFile = shaDataConllPath & "\JL.sdf" '档案库
        ' The archive is compacted before any library and its result is ignored, so a failure
        ' shows its own message but does not stop the loop.
        PackXxk_sdf(cSjkFile, "")


        Dim oWj8RowV As DataRowView
        Dim oDataGridViewRow As DataGridViewRow

        cPack_xxkmc = ""
        For Each oDataGridViewRow In DataGridView1.SelectedRows
            oWj8RowV = oDataGridViewRow.DataBoundItem
            ' Both packers return 1 on success and 0 on failure, so only successful libraries are
            ' listed.
            If z_PackXxk(oWj8RowV) >= 1 Then
                cPack_xxkmc += vbCrLf + oWj8RowV("xxkmc").Trim
            End If
        Next

        Me.Controls.Remove(oLabMess)

        If cPack_xxkmc.Length > 0 Then
            cXxkPackTime = DateToStr_s(Now) '上次清理日期
            MessageBox.Show("完成清理操作的信息库如下：" & vbCrLf & cPack_xxkmc, "清理操作完毕！", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Any run past the selection check returns 1, so the caller closes the form even when
        ' every library failed.
        Return n
    End Function
    Private Function z_PackXxk(ByVal oWj8RowV As DataRowView) As Integer
        Dim cSjkFile As String

        ' A value of 0 marks a SQL Server library; any other value means a Slwl_wj.sdf file inside
        ' the library's xxklj folder.
        If oWj8RowV("DaType_n") = 0 Then
            Return PackXxk_mdf(oWj8RowV)
        Else
            cSjkFile = oWj8RowV("xxklj").ToString.Trim + "\Slwl_wj.sdf" 'sdf数据库
            Return PackXxk_sdf(cSjkFile, "")
        End If
    End Function
    Private Function PackXxk_mdf(ByVal oWj8RowV As DataRowView) As Integer
        'mdf数据库整理
        '**********
        Dim cReStr As String, cBmc_dah As String
        Dim cTable As String
        Dim cSqls() As String
        Dim n As Integer
        Dim nRe As Integer = 1

        Dim oWj5View As DataView = claDatumBusi.GetWj5View(oWj8RowV, "'001','998'")
        ' Each wj5 row adds two REBUILD statements, for its wj1_ table and that table's c table,
        ' and nine fixed REORGANIZE statements follow, so the array fills exactly; for example, 3
        ' rows give 15 slots, indexes 0 to 14.
        Dim nMax As Integer = oWj5View.Count * 2 + 9
        ReDim cSqls(nMax - 1) : n = -1
        Dim oWj5RowV As DataRowView
        '整理文件夹索引
        For Each oWj5RowV In oWj5View
            cBmc_dah = oWj5RowV!bmc.Trim
            '主表
            cTable = "wj1_" & cBmc_dah
            n += 1 : cSqls(n) = "ALTER INDEX ALL ON " & cTable & " REBUILD"
            '次表
            cTable = "wj1_" & cBmc_dah & "c"
            n += 1 : cSqls(n) = "ALTER INDEX ALL ON " & cTable & " REBUILD"
        Next

        n += 1 : cSqls(n) = "ALTER INDEX ALL ON wj5 REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON wj1b REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON wj2 REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON wj1d REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON YhCode REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON YhzCode REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON YhzFwqx REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON AccessLog REORGANIZE"
        n += 1 : cSqls(n) = "ALTER INDEX ALL ON XxkModiLog REORGANIZE"
        ' All statements go to the library's database in one call, and a non-empty return string
        ' marks failure.
        cReStr = claDatumBusi.ChangeTable(oWj8RowV, cSqls, dllLihe_cj.Enums.DatumOperDetail.测试Mssql)
        ' A library whose rebuild failed is left out of the cleaned list.
        If cReStr <> "" Then nRe = 0
        Return nRe
    End Function
    Private Function PackXxk_sdf(ByVal cSjkFile As String, ByVal cPwd As String) As Integer
        'sdf数据库整理
        '*************
        Dim n As Integer = 1

        Dim cConnPara As String, cConn As String
        cConnPara = claDatumBusi.LocaConnPara_jh(cSjkFile)

        ' If the JL connection points at this same file, it is closed and cleared so this process
        ' does not hold the file open during compaction.
        If zo_JLConnObj IsNot Nothing Then
            If zo_JLConnObj.ConnectionString.IndexOf(cConnPara, StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                zo_JLConnObj.Close()
                zo_JLConnObj = Nothing
            End If
        End If

        cConn = dllLihe_cj.DatumDea_s.GetConnectStr(cConnPara, cPwd)

        Try
            Using engine As New System.Data.SqlServerCe.SqlCeEngine(cConn)

                ' Passing Nothing compacts the file in place under the same connection settings.
                engine.Compact(Nothing)

            End Using
        Catch ex As Exception
            MessageBox.Show("压缩数据库 " + cSjkFile + " 操作有误！" & vbCrLf & vbCrLf & ex.Message, _
            "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Errors are reported per file and turned into 0, so the caller moves on to the next
            ' library.
            Return 0
        End Try

        Return n
    End Function


    Private Sub forPackTable_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Help.ShowHelp(Me, "SlwlHelp.chm", HelpNavigator.TopicId, "11")
    End Sub

    Private Sub butConfirm_Click(sender As Object, e As System.EventArgs) Handles butConfirm.Click
        Dim nRe As Integer

        ' Disabling the button stops a second click from starting another pass, and a 0 result
        ' leaves the form open for a new selection.
        butConfirm.Enabled = False '确认按纽
        nRe = z_PackXxk()
        butConfirm.Enabled = True
        If nRe = 0 Then
            Exit Sub
        ElseIf nRe = -1 Then
            MessageBox.Show("意外错误，操作被取消！", "提示", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Me.Close() '关闭窗口
    End Sub
End Class
