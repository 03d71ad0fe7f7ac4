''' <summary>
''' The clean libraries job: forPackTable as MainMdiForm opens it, compacting the chosen libraries.
''' </summary>
Public Class PackTests
    ''' <summary>
    ''' Text of the last message box seen; it is reset for each dialog run.
    ''' </summary>
    Private zc_Message As String

    ' Shows the dialog modally; oAct runs on its grid once shown. Message boxes are closed, their
    ' text kept in zc_Message. Returns whether the dialog was still open after oAct.
    Private Function z_Dialog(ByVal oForm As forPackTable, ByVal oAct As Action(Of DataGridView)) As Boolean
        ' bOpen records whether the dialog was still visible right after oAct ran; it is False
        ' when oAct's confirm, or the dialog itself on opening, had already closed it.
        Dim bOpen As Boolean, oErr As Exception = Nothing
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms
                                        If oBox.GetType.Name <> "MessageBoxForm" Then Continue For
                                        zc_Message = oBox.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oBox)
                                        ' The box is closed rather than answered, and the loop
                                        ' stops, because closing a form changes OpenForms while it
                                        ' is being walked.
                                        oBox.Close() : Exit For
                                    Next
                                End Sub
        AddHandler oForm.Shown, Sub()
                                    Try
                                        If oAct IsNot Nothing Then oAct(oForm.Controls.Find("DataGridView1", True)(0))
                                    Catch ex As Exception
                                        oErr = ex
                                    End Try
                                    bOpen = oForm.Visible
                                    ' Cancel closes a dialog that oAct left open, so that
                                    ' ShowDialog returns.
                                    If bOpen Then oForm.butCancel.PerformClick()
                                End Sub
        zc_Message = Nothing
        oTimer.Start()
        oForm.ShowDialog()
        oTimer.Stop()
        oForm.Dispose()
        If oErr IsNot Nothing Then Throw New Exception(oErr.Message, oErr)
        Return bOpen
    End Function

    Private Function z_NewDataSet() As String
        Dim cDirectory As String = TestData.NewDataSet()
        ' The para file is placed in each test's own data set folder, so the pack time read back
        ' comes from this test alone.
        modParaFile.zc_ParaFile = cDirectory & "/cjPara.txt"
        Return cDirectory
    End Function

    <Fact>
    Public Sub PackChosenLibraryMakesItSmallerAndKeepsDate()
        z_NewDataSet()
        claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        ' Three libraries are made; the third gets right 0 and must be missing from the dialog's
        ' list.
        Dim nNoQx As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        claDatumBusi.ChangeJl("Update wj8 Set XxkQx_i = 0 Where xxkbh = @p0", nNoQx)
        ' The wj8 view is read again so the dialog sees the changed right.
        shaWJ8_v = claDatumBusi.GetJlView("wj8", "Select * From wj8 Order By xxkbh")
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        Dim cFile As String = oWj8RowV("xxklj").ToString & "\Slwl_wj.sdf"
        ' A deleted record leaves free pages in the file.
        claDatumBusi.ChangeTable(oWj8RowV, "Insert Into wj1_001 (rqsj, WJ1_C04) Values ('r1', ?)", New String("x"c, 400000))
        claDatumBusi.ChangeTable(oWj8RowV, "Delete From wj1_001")
        Dim nSize As Long = New IO.FileInfo(cFile).Length

        Dim aNames As New List(Of String)
        Assert.False(z_Dialog(New forPackTable, Sub(oGrid)
                                                     For Each oRow As DataGridViewRow In oGrid.Rows
                                                         aNames.Add(oRow.Cells("xxkmc").Value)
                                                     Next
                                                     ' Rows(1) is 信息库2, the only library packed, as the
                                                     ' message below shows.
                                                     oGrid.Rows(1).Selected = True
                                                     CType(oGrid.FindForm, forPackTable).butConfirm.PerformClick()
                                                 End Sub))
        Assert.Equal({"信息库1", "信息库2"}, aNames)
        Assert.True(New IO.FileInfo(cFile).Length < nSize / 4)
        Assert.Equal("完成清理操作的信息库如下：" & vbCrLf & vbCrLf & "信息库2", zc_Message)
        Dim cTime As String = cXxkPackTime
        ' The pack time was set when the pack ran, so it lies within a minute before Now.
        Assert.InRange(Now - CDate(cTime), TimeSpan.Zero, TimeSpan.FromMinutes(1))

        ' A new dialog (the archive's shared connection was closed by the compaction) shows the
        ' date that the para file keeps.
        Dim cShown As String = Nothing
        ' This dialog stays open, so z_Dialog returns True after its pack-time box has been read.
        Assert.True(z_Dialog(New forPackTable, Sub(oGrid) cShown = oGrid.FindForm.Controls.Find("texXxkPackTime", True)(0).Text))
        Assert.Equal(cTime, cShown)
        ' The para file holds just this one key line.
        Assert.Equal("cXxkPackTime=" & cTime, IO.File.ReadAllText(modParaFile.zc_ParaFile).Trim)
    End Sub

    <Fact>
    Public Sub NoFullAccessClosesAndNoChoiceKeepsDialogOpen()
        z_NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        claDatumBusi.ChangeJl("Update wj8 Set XxkQx_i = 0 Where xxkbh = @p0", nXxkbh)
        shaWJ8_v = claDatumBusi.GetJlView("wj8", "Select * From wj8 Order By xxkbh")
        ' The only library has right 0, so the dialog closes on opening with the no-library
        ' message.
        Assert.False(z_Dialog(New forPackTable, Nothing))
        Assert.Equal("没有可用的信息库！", zc_Message)

        claDatumBusi.ChangeJl("Update wj8 Set XxkQx_i = 1 Where xxkbh = @p0", nXxkbh)
        shaWJ8_v = claDatumBusi.GetJlView("wj8", "Select * From wj8 Order By xxkbh")
        Dim nSelected As Integer = -1
        ' With right 1 the dialog opens with no row selected, refuses the confirm, stays open and
        ' sets no pack time.
        Assert.True(z_Dialog(New forPackTable, Sub(oGrid)
                                                    nSelected = oGrid.SelectedRows.Count
                                                    CType(oGrid.FindForm, forPackTable).butConfirm.PerformClick()
                                                End Sub))
        Assert.Equal(0, nSelected)
        Assert.Equal("没有选择信息库！", zc_Message)
        Assert.Equal("", cXxkPackTime)
    End Sub
End Class
