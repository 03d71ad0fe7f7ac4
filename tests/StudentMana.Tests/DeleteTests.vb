''' <summary>
''' The delete records job: the file manager's selection in forDeleteFile, its three modes and refusals.
''' </summary>
Public Class DeleteTests
    ''' <summary>
    ''' Collects, in order, the text of every message box seen by all z_Delete calls in one test;
    ''' the tests check the whole list or one entry by its index.
    ''' </summary>
    Private maTexts As New List(Of String)

    ' A library with the sample records and the attachment file, open in a file manager.
    Private Function z_Manager() As forFileManager
        TestData.NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        ' The sample records are read from a stubs folder four levels above shaDefaultPath;
        ' LibraryTests searches for the same file instead.
        claDatumBusi.ChangeTable(oWj8RowV, IO.File.ReadAllText(shaDefaultPath & "/../../../../stubs/sample-records.sql"))
        IO.Directory.CreateDirectory(z_File(oWj8RowV, ""))
        ' The attachment's name begins with the rqsj of the first sample record,
        ' 20260901080000001, which ties the file to that record.
        IO.File.WriteAllText(z_File(oWj8RowV, "20260901080000001_成绩单.txt"), "90")
        Dim oManager As New forFileManager
        oManager.z_OpenXxk(nXxkbh)
        oManager.Show()
        Return oManager
    End Function

    Private Function z_File(ByVal oWj8RowV As DataRowView, ByVal cName As String) As String
        Return oWj8RowV("xxklj").ToString & "\files\" & cName
    End Function

    ' The records of wj1_<bmc> as "rqsj's last digit:wjfl".
    Private Function z_Rows(ByVal oManager As forFileManager, ByVal cBmc As String) As String
        ' rqsj has 17 characters, so Substring(16) keeps only its last digit; for example
        ' 20260901080000003 with wjfl 01 gives "3:01", and an empty wjfl gives "3:".
        Return String.Join(",", claDatumBusi.GetXxkTable(oManager.Wj8RowV, "t", "Select rqsj, wjfl From wj1_" & cBmc & " Order By rqsj").Rows _
                           .Cast(Of DataRow).Select(Function(o) o("rqsj").ToString.Substring(16) & ":" & o("wjfl").ToString))
    End Function

    Private Sub z_Select(ByVal oManager As forFileManager, ByVal cWjfl As String, ByVal ParamArray aNames() As String)
        ' Selecting the category node first reloads the grid for that category, so the name lookup
        ' below runs over that category's rows only.
        oManager.FlTreeView.SelectedNode = oManager.FlTreeView.Nodes.Find(cjTreeEdit.conNodePre & cWjfl, True)(0)
        oManager.CjWj1Grid1.ClearSelection()
        For Each oRow As DataGridViewRow In oManager.CjWj1Grid1.Rows
            ' Each row is selected only when its WJ1_C01 name is in the list; with no names the
            ' selection ends up empty.
            oRow.Selected = aNames.Contains(oRow.Cells("WJ1_C01").Value.ToString)
        Next
    End Sub

    ' Shows the dialog on the file manager's selection; each message box is answered in turn.
    Private Sub z_Delete(ByVal oManager As forFileManager, ByVal oAct As Action(Of forDeleteFile), ByVal ParamArray aAnswers() As String)
        Dim oForm As New forDeleteFile(oManager)
        Dim oErr As Exception = Nothing
        Dim oAnswers As New Queue(Of String)(aAnswers)
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                ' Message boxes are found by their runtime type name, and their text is read from
                ' the private msgbox_text field through reflection.
                Dim oBox As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType.Name = "MessageBoxForm")
                If oBox Is Nothing Then Return
                maTexts.Add(oBox.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oBox))
                ' Answers are used in the order given, one for each message box.
                Dim cAnswer As String = oAnswers.Dequeue
                oBox.Controls.OfType(Of Button).First(Function(o) o.Text = cAnswer).PerformClick()
            End Sub
        AddHandler oForm.Shown, Sub()
                Try
                    If oAct IsNot Nothing Then oAct(oForm)
                Catch ex As Exception
                    ' A failed assert inside oAct is kept and the dialog disposed, so that
                    ' ShowDialog returns; the error is thrown again after the loop ends.
                    oErr = ex
                    oForm.Dispose()
                End Try
            End Sub
        oTimer.Start()
        ' ShowDialog blocks; the timer ticks and the Shown handler both run inside its message
        ' loop.
        oForm.ShowDialog()
        oTimer.Stop()
        If oErr IsNot Nothing Then Throw New Exception(oErr.Message, oErr)
        ' Each answer given must have been used by a message box.
        Assert.Empty(oAnswers)
        ' Reloads the manager, so the next z_Select works on the rows as they now stand.
        oManager.z_LoadXm()
    End Sub

    Private Function z_Find(Of T As Control)(ByVal oForm As Form, ByVal cName As String) As T
        ' Finds the named control at any depth and casts it to T; it throws if no such control
        ' exists.
        Return CType(oForm.Controls.Find(cName, True)(0), T)
    End Function

    <Fact>
    Public Sub WastebasketThenForGoodWithAttachmentAfterNo()
        Dim oManager As forFileManager = z_Manager()
        ' The sort is set on the manager so that the dialog's grid can be checked to copy it.
        oManager.CjWj1Grid1.Sort(oManager.CjWj1Grid1.Columns("WJ1_I81"), ComponentModel.ListSortDirection.Descending)
        z_Select(oManager, "", "张三", "李四")
        z_Delete(oManager, Sub(oForm)
                Dim oGrid As DataGridView = z_Find(Of DataGridView)(oForm, "CjWj1Grid1")
                Assert.Equal("WJ1_I81", oGrid.SortedColumn.Name)
                Assert.Equal(SortOrder.Descending, oGrid.SortOrder)
                ' Two records are selected, and the first one is current.
                Assert.Equal("1／2", z_Find(Of TextBox)(oForm, "texRecord").Text)
                Assert.Equal("", z_Find(Of TextBox)(oForm, "texLjwjNames").Text)
                ' Moving to the second row makes it current, and that row's record owns the
                ' attachment file.
                oGrid.CurrentCell = oGrid.Rows(1).Cells(0)
                Assert.Equal("2／2", z_Find(Of TextBox)(oForm, "texRecord").Text)
                Assert.Equal("附件: 20260901080000001_成绩单.txt", z_Find(Of TextBox)(oForm, "texLjwjNames").Text)
                ' With the box checked the records go to the wastebasket: records 1 and 2 end up
                ' in category zzzzzz and record 3 keeps 01.
                z_Find(Of CheckBox)(oForm, "CjCheckBox1").Checked = True
                oForm.butConfirm.PerformClick()
            End Sub)
        Assert.Equal("1:zzzzzz,2:zzzzzz,3:01", z_Rows(oManager, "001"))

        z_Select(oManager, "zzzzzz", "张三", "李四")
        z_Delete(oManager, Sub(oForm)
                ' Inside the wastebasket the box cannot be changed.
                Assert.False(z_Find(Of CheckBox)(oForm, "CjCheckBox1").Enabled)
                oForm.butConfirm.PerformClick()
                ' The first confirm is answered No and leaves both rows; the second, answered Yes,
                ' deletes them for good along with the attachment.
                Assert.Equal("1:zzzzzz,2:zzzzzz,3:01", z_Rows(oManager, "001"))
                oForm.butConfirm.PerformClick()
            End Sub, "No", "Yes")
        Assert.Equal("3:01", z_Rows(oManager, "001"))
        Assert.False(IO.File.Exists(z_File(oManager.Wj8RowV, "20260901080000001_成绩单.txt")))
    End Sub

    <Fact>
    Public Sub BookmarkOnlyThenSourcesWithTheirBookmarksRefusingUnreachableSource()
        Dim oManager As forFileManager = z_Manager()
        ' Two rows in wj1_998 point to sources in table 001 through sq_bmc and sq_rqsj: one to
        ' record 20260901080000001, which exists, and one to 20260901089999999, which has no
        ' record.
        claDatumBusi.ChangeTable(oManager.Wj8RowV, "Insert Into wj1_998 (rqsj, WJ1_C01, sq_bmc, sq_rqsj) Values ('20260901090000002', '张三', '001', ?)", "20260901080000001")
        claDatumBusi.ChangeTable(oManager.Wj8RowV, "Insert Into wj1_998 (rqsj, WJ1_C01, sq_bmc, sq_rqsj) Values ('20260901090000003', '赵六', '001', ?)", "20260901089999999")
        ' Picks the second table in the toolbar combo, so the selection below comes from wj1_998.
        oManager.Controls.OfType(Of ToolStrip).Single.Items.OfType(Of ToolStripComboBox).Single.SelectedIndex = 1
        z_Select(oManager, "", "李四")
        z_Delete(oManager, Sub(oForm)
                Assert.True(z_Find(Of RadioButton)(oForm, "radiDelSqjl").Checked)
                oForm.butConfirm.PerformClick()
            End Sub)
        ' Only wj1_998 lost a row while wj1_001 kept all three, so the default mode, radiDelSqjl,
        ' leaves the sources alone.
        Assert.Equal("2:,3:", z_Rows(oManager, "998"))
        Assert.Equal("1:,2:,3:01", z_Rows(oManager, "001"))

        z_Select(oManager, "", "张三", "赵六")
        z_Delete(oManager, Sub(oForm)
                ' Deletes the sources together with their bookmarks; Yes confirms, and OK
                ' acknowledges the message that one row was not deleted.
                z_Find(Of RadioButton)(oForm, "radiDelSource").Checked = True
                oForm.butConfirm.PerformClick()
            End Sub, "Yes", "OK")
        ' maTexts(1) is the second message: 赵六's source cannot be reached, so that row stays,
        ' while 张三's source record 1 and its attachment are deleted.
        Assert.Equal("用户对有些记录没有删除权限，因此有 1 行记录没有被删除！", maTexts(1))
        Assert.Equal("3:", z_Rows(oManager, "998"))
        Assert.Equal("2:,3:01", z_Rows(oManager, "001"))
        Assert.False(IO.File.Exists(z_File(oManager.Wj8RowV, "20260901080000001_成绩单.txt")))
    End Sub

    <Fact>
    Public Sub RefusesNoSelectionProjectBelowEditAndGivesTheError()
        Dim oManager As forFileManager = z_Manager()
        z_Select(oManager, "")
        ' With no rows selected, the dialog is refused with a message that is answered OK.
        z_Delete(oManager, Nothing, "OK")
        ' Lowers the project right of table 001 to 1; the library is opened again so the manager
        ' reads the new right.
        claDatumBusi.ChangeTable(oManager.Wj8RowV, "Update wj5 Set XmQx_i = 1 Where bmc = ?", "001")
        oManager.z_OpenXxk(CInt(oManager.Wj8RowV("xxkbh")))
        z_Select(oManager, "", "张三")
        z_Delete(oManager, Nothing, "OK")
        Assert.Equal({"没有选中要删除的记录！", "用户对当前项目的数据没有修改权限，不能删除数据！"}, maTexts)
        Assert.Equal("1:,2:,3:01", z_Rows(oManager, "001"))

        z_Select(oManager, "", "张三")
        Dim oSele As DataView = oManager.GetSeleDtView()
        Dim oLabel As New Label
        ' With the table dropped, the direct call to z_DeleteFile must fail, returning error text
        ' and leaving the view's row and the label as they were.
        claDatumBusi.ChangeTable(oManager.Wj8RowV, "Drop Table wj1_001")
        Assert.NotEqual("", modDeleteFile.z_DeleteFile(oManager, oSele, oLabel, 1, 0))
        Assert.Equal(1, oSele.Count)
        Assert.False(oLabel.Visible)
    End Sub
End Class
