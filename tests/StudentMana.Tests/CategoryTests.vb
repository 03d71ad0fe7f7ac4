''' <summary>The categories job (forFlEdit) and the category picker (forFlMult).</summary>
Public Class CategoryTests
    ''' <summary>Does the action on the next modal window (a message box or a dialog) once it is open.</summary>
    Private Shared Sub OnModal(ByVal oAct As Action(Of Form))
        ' ShowDialog blocks its caller, so a WinForms timer polls every 100 ms. Its Tick still
        ' runs inside the modal message loop. The newest modal form in OpenForms is taken, and the
        ' timer stops before acting so the action runs only once.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    Dim oForm As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                    If oForm Is Nothing Then Return
                                    oTimer.Stop()
                                    oAct(oForm)
                                End Sub
        oTimer.Start()
    End Sub

    ' The first button of a message box: Yes or OK.
    Private Shared ReadOnly Yes As Action(Of Form) = Sub(f) f.Controls.OfType(Of Button).First.PerformClick()

    ''' <summary>
    ''' Each call reads the stored wj2 rows afresh, ordered by flsx. Assertions therefore see what
    ''' was saved, not what the open form holds.
    ''' </summary>
    Private Shared Function Wj2(ByVal nXxkbh As Integer, ByVal cBmc As String) As DataView
        Return New DataView(claDatumBusi.GetXxkTable(claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh), "wj2", _
                            "Select * From wj2 Where bmc = @p0 Order By flsx", cBmc))
    End Function

    Private Shared Function Opened(ByVal nXxkbh As Integer) As forFlEdit
        ' The form is shown modelessly for project "001", and DoEvents lets its Load run before
        ' controls are looked up.
        Dim oForm As New forFlEdit(nXxkbh, "分类", "001", Wj2(nXxkbh, "001"), 1, Enums.XmAccessQx.QwQx_507)
        oForm.Show()
        Application.DoEvents()
        Return oForm
    End Function

    Private Shared Function Ctrl(ByVal oForm As Form, ByVal cName As String) As Object
        ' Passing True searches nested containers too; indexing 0 throws when no control has the
        ' name.
        Return oForm.Controls.Find(cName, True)(0)
    End Function

    Private Shared Sub Click(ByVal oForm As Form, ByVal cButton As String, Optional ByVal cSelect As String = Nothing, _
                             Optional ByVal oModal As Action(Of Form) = Nothing)
        Dim oTree As TreeView = Ctrl(oForm, "FlTreeView")
        ' Tree nodes are named "Fl" plus the category code, e.g. "Fl0101" for category 0101, as
        ' the assertions below rely on.
        If cSelect IsNot Nothing Then oTree.SelectedNode = oTree.Nodes.Find(cSelect, True)(0)
        ' The handler must be armed before the click, because the click does not return while the
        ' modal window is open.
        If oModal IsNot Nothing Then OnModal(oModal)
        CType(Ctrl(oForm, cButton), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function SortTo(ByVal nIndex As Integer, ByVal bConfirm As Boolean) As Action(Of Form)
        Return Sub(f)
                   ' Picks position nIndex in forSortNum's combo box, then confirms or cancels it.
                   CType(f, forSortNum).CjComboBox1.SelectedIndex = nIndex
                   If bConfirm Then CType(f, forSortNum).butConfirm.PerformClick() Else CType(f, forSortNum).butCancel.PerformClick()
               End Sub
    End Function

    Private Shared Function Rows(ByVal nXxkbh As Integer, ByVal cBmc As String) As String
        ' Renders each stored row as wjfl=flsx, separated by spaces. The root row has an empty
        ' code and sort value, so it shows as a lone "=".
        Return String.Join(" ", Wj2(nXxkbh, cBmc).Cast(Of DataRowView).Select(Function(r) r("wjfl") & "=" & r("flsx")))
    End Function

    <Fact>
    Public Sub EditJobSavesAddedSortedAndDeletedCategories()
        TestData.NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        Dim oForm As forFlEdit = Opened(nXxkbh)
        Click(oForm, "butAdd_1")
        Click(oForm, "butAdd_1")
        ' With Fl01 selected, butAdd_2 adds a child of 01, which becomes 0101.
        Click(oForm, "butAdd_2", "Fl01")
        ' Moving Fl02 to position 0 swaps the sort values of 01 and 02. The child 0101 follows its
        ' parent and gets 0201, as the expected string shows.
        Click(oForm, "butSort", "Fl02", SortTo(0, True))
        ' Confirming first asks a question, answered with its first button.
        Click(oForm, "butConfirm", , Yes)
        Assert.Equal(DialogResult.OK, oForm.DialogResult)
        Assert.Equal("= 02=01 01=02 0101=0201 zzzzzz=zzzzzz", Rows(nXxkbh, "001"))

        oForm = Opened(nXxkbh)
        Dim oTree As TreeView = Ctrl(oForm, "FlTreeView")
        Assert.Equal("Fl01", oTree.Nodes.Find("Fl0101", True)(0).Parent.Name)
        ' Deleting Fl01 takes its child 0101 with it, leaving 02 as the only added category.
        Click(oForm, "butDelete", "Fl01", Yes)
        ' A cancelled reorder must leave Fl02 where it was, at index 0.
        Click(oForm, "butSort", "Fl02", SortTo(1, False))
        Assert.Equal(0, oTree.Nodes.Find("Fl02", True)(0).Index)
        ' The confirmed move to position 1 is stored as flsx 02 for category 02.
        Click(oForm, "butSort", "Fl02", SortTo(1, True))
        Click(oForm, "butConfirm", , Yes)
        Assert.Equal("= 02=02 zzzzzz=zzzzzz", Rows(nXxkbh, "001"))
    End Sub

    <Fact>
    Public Sub XmlImportWhoseSaveFailsKeepsTheStoredCategories()
        TestData.NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        Dim oForm As forFlEdit = Opened(nXxkbh)
        ' A file whose added category repeats the root's key: storing it fails after the root.
        Dim oTable As DataTable = Wj2(nXxkbh, "001").ToTable
        oTable.Columns.Add("Tmp_nState", GetType(Integer))
        oTable.Rows.Add("001", "01", "甲", "01", "001root")
        Dim cFile As String = IO.Path.GetTempFileName()
        modXmlFile.TableToXml(oTable, cFile)
        ' The import dialog gets the file path typed into its editable combo box. The Yes handler
        ' is armed before Accept, because the question it answers only appears after that click.
        OnModal(Sub(f)
                    f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = cFile
                    OnModal(Yes)
                    CType(f.AcceptButton, Button).PerformClick()
                End Sub)
        ' z_InputXml is private, so it is reached by reflection. Invoke blocks while the dialogs
        ' run, and the armed handlers answer them.
        GetType(forFlEdit).GetMethod("z_InputXml", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oForm, Nothing)
        Assert.NotNull(CType(Ctrl(oForm, "FlTreeView"), TreeView).Nodes.Find("Fl01", True).FirstOrDefault)
        ' Confirm brings up two message boxes in turn, each closed with its first button.
        OnModal(Sub(f)
                    OnModal(Yes)
                    Yes(f)
                End Sub)
        Click(oForm, "butConfirm")
        ' The form stays open, and the store still holds only the root and zzzzzz rows. So the
        ' root row written before the failure does not remain.
        Assert.Equal(DialogResult.None, oForm.DialogResult)
        Assert.Equal("= zzzzzz=zzzzzz", Rows(nXxkbh, "001"))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub TextImportPutsIndentedLinesAtTheirDepths()
        TestData.NewDataSet()
        Dim oForm As forFlEdit = Opened(claDatumBusi.NewXxk(Enums.XxkPurpose.Normal))
        ' The expected names fit a depth equal to leading spaces divided by two, rounded down. "
        ' A11" (4 spaces) is depth 2, "   B1" (3) is depth 1 and " C" (1) is depth 0. The blank
        ' line adds no node.
        oForm.z_AddStrToTree(String.Join(vbCrLf, "A", "  A1", "    A11", "", "B", "   B1", " C"))
        Dim oTree As TreeView = Ctrl(oForm, "FlTreeView")
        For Each cPair As String In {"Fl01=A", "Fl0101=A1", "Fl010101=A11", "Fl02=B", "Fl0201=B1", "Fl03=C"}
            Assert.Equal(cPair.Split("="c)(1), oTree.Nodes.Find(cPair.Split("="c)(0), True)(0).Text)
        Next
        oForm.Close()
    End Sub

    <Fact>
    Public Sub XmlRoundTripKeepsSchemaRowsAndEmptyStates()
        Dim oTable As New DataTable("wj2")
        oTable.Columns.Add("wjfl", GetType(String))
        oTable.Columns.Add("Tmp_nState", GetType(Integer))
        ' A DBNull state and an empty code must both come back as they were. WriteSchema is what
        ' keeps Tmp_nState an Integer; without the schema, ReadXml would infer string columns.
        oTable.Rows.Add("01", DBNull.Value)
        oTable.Rows.Add("", 3)
        Dim cFile As String = IO.Path.GetTempFileName()
        Assert.True(modXmlFile.TableToXml(oTable, cFile))
        Dim oBack As DataTable = modXmlFile.XmlToTable(cFile)
        Assert.Equal(GetType(Integer), oBack.Columns("Tmp_nState").DataType)
        Assert.Equal("01", oBack.Rows(0)("wjfl"))
        Assert.True(IsDBNull(oBack.Rows(0)("Tmp_nState")))
        Assert.Equal(3, oBack.Rows(1)("Tmp_nState"))
        ' The temp file is a file, so a path beneath it cannot be written. The exception is caught
        ' and False comes back.
        Assert.False(modXmlFile.TableToXml(oTable, cFile & "/no/such/dir.xml"))
    End Sub

    <Fact>
    Public Sub UnifiedCategoriesSpare403InChChWjAndBookmarksAndResetMenuCategory()
        TestData.NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.ChChWj)
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        claDatumBusi.ChangeTable(oWj8RowV, "Insert Into wj5 (bmc, xmmc) Values (?, '甲')", "002")
        claDatumBusi.ChangeTable(oWj8RowV, "Insert Into wj5 (bmc, xmmc) Values (?, '乙')", "403")
        ' Project 403 has a category of its own, 05, which the unified save must leave alone.
        claDatumBusi.ChangeTable(oWj8RowV, "Insert Into wj2 (bmc, wjfl, flsm, flsx, bkey) Values ('403', '05', '自有', '05', ?)", "k")
        claDatumBusi.ChangeTable(oWj8RowV, "Insert Into wj2 (bmc, wjfl, flsm, flsx, bkey) Values ('001', '01', '一', '01', ?)", "k")
        Dim oStrip As claXmFlCMStrip = modXxkCMStripAcce.GetXmFlCMStrip(nXxkbh)
        ' The menu state points at project 002. Category 01 survives the save, while 05 exists
        ' only under 403, so FrashFlCMStrip clears it.
        oStrip.zc_bmc = "002"
        For Each cWjfl As String In {"01", "05"}
            oStrip.zc_wjfl = cWjfl
            Dim oForm As forFlEdit = Opened(nXxkbh)
            Click(oForm, "butConfirm")
            Assert.Equal(DialogResult.OK, oForm.DialogResult)
            Assert.Equal(If(cWjfl = "01", "01", ""), oStrip.zc_wjfl)
        Next
        ' Project 002 receives 001's categories, and the bookmark folder 998 gets only the root
        ' and zzzzzz rows.
        Assert.Equal("= 01=01 zzzzzz=zzzzzz", Rows(nXxkbh, "002"))
        Assert.Equal("05=05", Rows(nXxkbh, "403"))
        Assert.Equal("= zzzzzz=zzzzzz", Rows(nXxkbh, "998"))
    End Sub

    <Fact>
    Public Sub PickerChecksTheGivenCodesAndRefusesWithoutCategories()
        TestData.NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        claDatumBusi.ChangeTable(claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh), _
            "Insert Into wj2 (bmc, wjfl, flsm, flsx, bkey) Values ('001', '0101', '甲', '0101', ?)", "k")
        For Each cCodes As String In {"0101,zzzzzz", ""}
            Dim oForm As New forFlMult(Wj2(nXxkbh, "001"), cCodes)
            oForm.Show()
            Application.DoEvents()
            Dim oTree As TreeView = Ctrl(oForm, "FlTreeMult")
            ' Only top-level nodes and the first top node's children are inspected, which is deep
            ' enough for codes 0101 and zzzzzz.
            Dim aChecked = oTree.Nodes.Cast(Of TreeNode).Concat(oTree.Nodes(0).Nodes.Cast(Of TreeNode)).Where(Function(n) n.Checked).Select(Function(n) n.Name)
            ' Each given code maps to its node name. An empty string expects no checked node.
            Assert.Equal(cCodes.Replace("0101", "Fl0101").Replace("zzzzzz", "Flzzzzzz"), String.Join(",", aChecked))
            oForm.Close()
        Next
        OnModal(Sub(f) CType(f, forFlMult).butConfirm.PerformClick())
        ' Confirming with nothing checked still gives OK.
        Assert.Equal(DialogResult.OK, New forFlMult(Wj2(nXxkbh, "001"), "").ShowDialog())
        OnModal(Yes)
        ' Project 777 has no categories. The form shows a message on its own and sets No, without
        ' ShowDialog being called.
        Dim oEmpty As New forFlMult(Wj2(nXxkbh, "777"), "")
        oEmpty.Show()
        Application.DoEvents()
        Assert.Equal(DialogResult.No, oEmpty.DialogResult)
    End Sub
End Class
