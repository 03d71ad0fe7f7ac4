''' <summary>
''' The data set job (forDataConll_1 from the main window's menu): the move on edit, the keep-path
''' branch, the refusals.
''' </summary>
Public Class DataSetTests
    ''' <summary>
    ''' Shared between the timer's Tick handler and z_EditSjj: za_Steps holds the button texts to
    ''' click in order, and zn_Step counts how many have been clicked so far, which the tests
    ''' compare with the number of steps.
    ''' </summary>
    Private za_Steps() As String
    Private zn_Step As Integer

    ''' <summary>
    ''' Clicks, one a tick, the buttons of the topmost window with these texts in turn (the dialog's
    ''' 确定/取消, a message box's OK/Cancel); a data set dialog gets the folder first. A window
    ''' left waiting about 6 s is closed, so that the test fails instead of hanging.
    ''' </summary>
    Private Function z_Steps(ByVal cDirectory As String, ByVal ParamArray aSteps() As String) As Timer
        ' Resetting the index here makes each run start again from its first text, since one test
        ' class instance can drive several runs in turn.
        za_Steps = aSteps : zn_Step = 0
        ' At 150 ms a tick, the 40 idle ticks allowed below come to 40 × 150 ms = 6 s.
        Dim oTimer As New Timer With {.Interval = 150}
        ' Counts ticks since the last successful click, and is reset there, so the 6 s limit
        ' applies to each step rather than to the whole run.
        Dim nTicks As Integer = 0
        AddHandler oTimer.Tick, Sub()
                                    nTicks += 1
                                    ' On the 41st idle tick the timer stops and closes every open
                                    ' form except the main window, newest first, so the modal
                                    ' loops unwind and the step count falls short.
                                    If nTicks > 40 Then
                                        oTimer.Stop()
                                        For Each oForm As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
                                            If Not TypeOf oForm Is MainMdiForm Then oForm.Close()
                                        Next
                                    End If
                                    ' Returns once all steps are done, or in the same tick in
                                    ' which the time limit fired.
                                    If zn_Step = za_Steps.Length OrElse nTicks > 40 Then Return
                                    Dim oTop As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible)
                                    ' The folder is written on every tick while the dialog is on
                                    ' top, before its button is looked for, so the 确定 click always
                                    ' sees the wanted folder.
                                    If TypeOf oTop Is forDataConll_1 AndAlso cDirectory IsNot Nothing Then
                                        z_Folder(oTop).Text = cDirectory
                                    End If
                                    Dim oButton As Button = z_FindButton(oTop, za_Steps(zn_Step))
                                    ' The window is not up yet, or another one is on top: the step
                                    ' stays where it is and is tried again on the next tick.
                                    If oButton Is Nothing Then Return
                                    zn_Step += 1 : nTicks = 0
                                    ' BeginInvoke queues the click, so the Tick handler returns
                                    ' first and a click that opens a modal window runs its loop
                                    ' outside this handler.
                                    oTop.BeginInvoke(New MethodInvoker(AddressOf oButton.PerformClick))
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    Private Function z_Folder(ByVal oForm As Form) As TextBox
        ' Finds the folder browser at any depth of the form and returns its texDirectory text box;
        ' it throws if no control of that name exists.
        Return CType(oForm.Controls.Find("CjFolderBrowser1", True)(0), cjFolderBrowser).texDirectory
    End Function

    ''' <summary>
    ''' Depth-first search through nested containers for the first Button whose text matches
    ''' exactly; a Nothing parent, such as no visible form, gives Nothing.
    ''' </summary>
    Private Function z_FindButton(ByVal oParent As Control, ByVal cText As String) As Button
        If oParent Is Nothing Then Return Nothing
        For Each oCtrl As Control In oParent.Controls
            If TypeOf oCtrl Is Button AndAlso oCtrl.Text = cText Then Return CType(oCtrl, Button)
            Dim oButton As Button = z_FindButton(oCtrl, cText)
            If oButton IsNot Nothing Then Return oButton
        Next
        Return Nothing
    End Function

    ''' <summary>Runs 数据集 → 编辑当前数据集 in the main window while the steps are clicked.</summary>
    Private Sub z_EditSjj(ByVal oMain As MainMdiForm, ByVal cDirectory As String, ByVal ParamArray aSteps() As String)
        ' The menu click blocks inside the modal dialog until the timer's clicks close it; Using
        ' then disposes the timer.
        Using oTimer As Timer = z_Steps(cDirectory, aSteps)
            CType(oMain.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems(0).PerformClick()
        End Using
        ' Equal counts show that each listed button was found and clicked; after a timeout zn_Step
        ' is smaller.
        Assert.Equal(aSteps.Length, zn_Step)
    End Sub

    <Fact>
    Public Sub EditToNewFolderMovesDataSetAndItsLibraries()
        Dim cOld As String = TestData.NewDataSet()
        ' A library is made in the old data set, so the move can be checked to carry it along.
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Tiku)
        Dim cNew As String = cOld & "_moved"
        modMain.OpenStartSjj(New String() {cOld})
        Using oMain As New MainMdiForm
            oMain.Show()
            ' A cancelled move keeps everything, and the data set (connection closed) still works.
            z_EditSjj(oMain, cNew, "确定", "Cancel", "取消")
            Assert.True(DTConllExist(cOld))
            Assert.False(DTConllExist(cNew))
            Assert.Equal(1, claDatumBusi.GetJlView("wj8", "Select * From wj8").Count)

            ' Confirms with 确定 and answers the message box with OK, so this time the move is
            ' carried out.
            z_EditSjj(oMain, cNew, "确定", "OK")
        End Using
        Assert.False(IO.Directory.Exists(cOld))
        Assert.Equal(cNew, shaDataConllPath)
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        ' The library path kept in wj8 now lies below the new folder, written with a backslash.
        Assert.Equal(cNew & "\Xxk001", oWj8RowV("xxklj").ToString.Trim)
        Assert.Equal(2, claDatumBusi.GetWj5View(oWj8RowV, "").Count)
        ' Starting again with no folder given still gives cNew, so the new path outlasts a fresh
        ' start.
        modMain.OpenStartSjj(New String() {})
        Assert.Equal(cNew, shaDataConllPath)
    End Sub

    <Fact>
    Public Sub MoveFailingPartwayKeepsDataSetWholeInOldFolder()
        Dim cOld As String = TestData.NewDataSet()
        claDatumBusi.NewXxk(Enums.XxkPurpose.Tiku)
        Dim cNew As String = cOld & "_moved"
        ' A file in the target named like the data set's OutPut folder stops the move partway.
        IO.Directory.CreateDirectory(cNew)
        ' The target folder already exists and holds a plain file called OutPut.
        IO.File.WriteAllText(cNew & "/OutPut", "")
        modMain.OpenStartSjj(New String() {cOld})
        Using oMain As New MainMdiForm
            oMain.Show()
            ' Two message boxes are each answered OK, and the dialog, still open, is then left
            ' with 取消.
            z_EditSjj(oMain, cNew, "确定", "OK", "OK", "取消")
        End Using
        ' The path, the data set, the library file and its wj8 row all stay in the old folder.
        Assert.Equal(cOld, shaDataConllPath)
        Assert.True(DTConllExist(cOld))
        Assert.True(IO.File.Exists(cOld & "/Xxk001/Slwl_wj.sdf"))
        Assert.Equal(1, claDatumBusi.GetJlView("wj8", "Select * From wj8").Count)
    End Sub

    <Fact>
    Public Sub EditToFolderWithDataSetOnlyChangesPath()
        Dim cOther As String = TestData.NewDataSet()
        ' cOther holds a data set without libraries; the library is made right after cOld.
        Dim cOld As String = TestData.NewDataSet()
        claDatumBusi.NewXxk(Enums.XxkPurpose.Tiku)
        modMain.OpenStartSjj(New String() {cOld})
        Using oMain As New MainMdiForm
            oMain.Show()
            ' Only one OK is needed here, against the move's confirm and message box.
            z_EditSjj(oMain, cOther, "确定", "OK")
        End Using
        Assert.Equal(cOther, shaDataConllPath)
        modMain.OpenStartSjj(New String() {})
        Assert.Equal(cOther, shaDataConllPath)
        ' The wj8 view now comes from cOther's data set, which has no libraries.
        Assert.Equal(0, shaWJ8_v.Count)
        Assert.True(DTConllExist(cOld))
        Assert.True(IO.File.Exists(cOld & "/Xxk001/Slwl_wj.sdf"))
    End Sub

    <Fact>
    Public Sub EmptyFieldOrUnwritableFolderKeepsDialogOpen()
        Dim cOld As String = TestData.NewDataSet()
        Using oForm As New forDataConll_1(1, "", cOld)
            oForm.Show()
            ' Three refused cases: an empty name with a valid folder, a blank folder, and a path
            ' under /proc.
            For Each aField As String() In {New String() {"", cOld}, New String() {"数据集1", " "}, New String() {"数据集1", "/proc/smtest"}}
                oForm.Controls.Find("CjTextBox1", True)(0).Text = aField(0)
                z_Folder(oForm).Text = aField(1)
                ' Nothing is passed as the folder so the timer leaves the typed path alone; its
                ' single OK answers the refusal message.
                Using oTimer As Timer = z_Steps(Nothing, "OK")
                    oForm.butConfirm.PerformClick()
                End Using
                ' One message box was answered, and the dialog is still shown, has no result and
                ' its confirm button is usable again.
                Assert.Equal(1, zn_Step)
                Assert.True(oForm.Visible)
                Assert.Equal(DialogResult.None, oForm.DialogResult)
                Assert.True(oForm.butConfirm.Enabled)
            Next
        End Using
        Assert.True(DTConllExist(cOld))
    End Sub
End Class
