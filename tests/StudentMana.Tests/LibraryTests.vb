Imports System.Windows.Forms

''' <summary>Making a library from the main menu (forXxkPurpose), and the file manager.</summary>
Public Class LibraryTests
    ''' <summary>Clicks 新建信息库; a timer picks the purpose in forXxkPurpose (题库 is its default) and clicks 关闭.</summary>
    Private Shared Sub z_NewXxkByMenu(ByVal oMenuXxk As ToolStripMenuItem, ByVal bTiku As Boolean)
        ' Polls every 100 ms for the purpose dialog that the menu click opens modally.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms
                                        If Not TypeOf oForm Is forXxkPurpose Then Continue For
                                        ' The timer stops first, so a later tick does not act on
                                        ' the same dialog while it closes.
                                        oTimer.Stop()
                                        ' 题库 is already the default, so only a non-题库 library
                                        ' needs radNormal checked.
                                        If Not bTiku Then CType(oForm.Controls.Find("radNormal", True)(0), RadioButton).Checked = True
                                        CType(oForm, forXxkPurpose).butCancel.PerformClick()
                                        Return
                                    Next
                                End Sub
        oTimer.Start()
        ' DropDownItems(0) is 新建信息库; the call blocks until the timer closes the purpose dialog.
        oMenuXxk.DropDownItems(0).PerformClick()
        oTimer.Dispose()
    End Sub

    <Fact>
    Public Sub NewXxkFromMenuMakesLibraryWithChosenPurpose()
        Dim cDirectory As String = TestData.NewDataSet()
        Using oMain As New MainMdiForm
            oMain.Show()
            Dim oMenuXxk As ToolStripMenuItem = CType(oMain.MainMenuStrip.Items(1), ToolStripMenuItem)
            z_NewXxkByMenu(oMenuXxk, True)
            z_NewXxkByMenu(oMenuXxk, False)
            ' New libraries are listed from the third menu entry on, numbered in order and marked
            ' with their purpose.
            Assert.Equal(New String() {"信息库1（题库）", "信息库2（非题库）"}, _
                         New String() {oMenuXxk.DropDownItems(2).Text, oMenuXxk.DropDownItems(3).Text})
        End Using
        Assert.Equal(Enums.XxkPurpose.Tiku, modXxkCMStripAcce.GetXxPurpose(1))
        Assert.Equal(Enums.XxkPurpose.Normal, modXxkCMStripAcce.GetXxPurpose(2))
        ' A library just made through the menu has right 1.
        Assert.Equal(1, modXxkCMStripAcce.GetXxkQx(2))
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, 2)
        Assert.Equal(1, CInt(oWj8RowV("DaType_n")))
        ' Backslashes are turned into slashes, so the paths can be compared with the data set
        ' folder.
        Assert.True(IO.File.Exists(oWj8RowV("xxklj").ToString.Replace("\", "/") & "/Slwl_wj.sdf"))
        Assert.Equal(cDirectory & "/Xxk002", oWj8RowV("xxklj").ToString.Replace("\", "/"))
        Dim oWj5View As DataView = claDatumBusi.GetWj5View(oWj8RowV, "")
        ' A new library has two projects, 001 and 998, both at QwQx_507.
        Assert.Equal(New String() {"001", "998"}, oWj5View.Cast(Of DataRowView).Select(Function(r) r("bmc").ToString).ToArray)
        Assert.All(oWj5View.Cast(Of DataRowView), Sub(r) Assert.Equal(CInt(Enums.XmAccessQx.QwQx_507), CInt(r("XmQx_i"))))
        Assert.Equal(1, claDatumBusi.GetXxkTable(oWj8RowV, "wj1b", "Select * From wj1b Where sx_zd = @p0", "WJ1_I81").Rows.Count)
    End Sub

    ''' <summary>A new library with the sample records (stubs/sample-records.sql), shown in a file manager.</summary>
    Private Shared Function z_OpenSample() As forFileManager
        TestData.NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        Dim cDir As String = shaDefaultPath
        ' Walks up the parent folders of shaDefaultPath until one holds the stubs file.
        Do Until IO.File.Exists(cDir & "/stubs/sample-records.sql")
            cDir = IO.Path.GetDirectoryName(cDir)
        Loop
        claDatumBusi.ChangeTable(claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh), IO.File.ReadAllText(cDir & "/stubs/sample-records.sql"))
        Dim oManager As New forFileManager
        oManager.Show()
        ' Unlike DeleteTests, the manager is shown before the library is opened.
        oManager.z_OpenXxk(nXxkbh)
        Return oManager
    End Function

    Private Shared Function z_Names(ByVal oManager As forFileManager) As String()
        Return oManager.CjWj1Grid1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("WJ1_C01").Value.ToString).ToArray
    End Function

    <Fact>
    Public Sub FileManagerShowsOnlyTheChosenCategorysRecords()
        Using oManager As forFileManager = z_OpenSample()
            Assert.Equal(New String() {"学号", "姓名", "性别", "班级", "备注"}, _
                         oManager.CjWj1Grid1.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray)
            Assert.Equal("001", oManager.wj5RowV("bmc").ToString)
            Assert.Equal(New String() {"张三", "李四", "王五"}, z_Names(oManager))
            Dim oTree As cjTreeEdit = oManager.FlTreeView
            ' Every category node hangs below the root node Fl.
            Assert.Equal("Fl", oTree.Nodes.Find("Fl01", True)(0).Parent.Name)
            Assert.Equal("Fl", oTree.Nodes.Find("Flzzzzzz", True)(0).Parent.Name)

            oTree.SelectedNode = oTree.Nodes.Find("Fl01", True)(0)
            Assert.Equal("01", oManager.zc_Wjfl)
            Assert.Equal(New String() {"王五"}, z_Names(oManager))
            ' Reloading keeps the category filter.
            oManager.z_LoadXm()
            Assert.Equal(New String() {"王五"}, z_Names(oManager))

            ' The root shows all but the wastebasket, also after the tree is read again.
            claDatumBusi.ChangeTable(oManager.Wj8RowV, "Update wj1_001 Set wjfl = 'zzzzzz' Where WJ1_I81 = ?", 1002)
            ' Looks only at the top level, where the root node sits.
            oTree.SelectedNode = oTree.Nodes.Find("Fl", False)(0)
            oManager.z_LoadXm()
            Assert.Equal("", oManager.zc_Wjfl)
            ' The root lists every record except those in zzzzzz.
            Assert.Equal(New String() {"张三", "王五"}, z_Names(oManager))
            oTree.SelectedNode = oTree.Nodes.Find("Flzzzzzz", True)(0)
            Assert.Equal(New String() {"李四"}, z_Names(oManager))
        End Using
    End Sub

    <Fact>
    Public Sub SelectionViewHoldsOnlyTheSelectedRecordsInANewTable()
        Using oManager As forFileManager = z_OpenSample()
            Dim oGrid As cjGridView = oManager.CjWj1Grid1
            oGrid.Sort(oGrid.Columns("WJ1_I81"), System.ComponentModel.ListSortDirection.Descending)
            oGrid.ClearSelection()
            ' Sorted by WJ1_I81 in descending order, rows 0 and 2 hold records 3 and 1, so the
            ' view has to follow the selection and not the sorted position.
            oGrid.Rows(0).Selected = True
            oGrid.Rows(2).Selected = True
            Dim oView As DataView = oManager.GetSeleDtView()
            Assert.Equal(New String() {"20260901080000001", "20260901080000003"}, _
                         oView.Cast(Of DataRowView).Select(Function(r) r("rqsj").ToString).OrderBy(Function(s) s).ToArray)
            ' The selection lives in a separate table, so deleting from the view leaves the
            ' manager's three rows untouched.
            Assert.NotSame(oManager.wj1View.Table, oView.Table)
            oView.Delete(0)
            Assert.Equal(3, oManager.wj1View.Count)
        End Using
    End Sub
End Class
