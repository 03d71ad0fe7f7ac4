Imports OfficeOpenXml

''' <summary>The Excel templates job (forFilesOu2) and the field chooser (forSxSele).</summary>
Public Class TemplateTests
    ''' <summary>
    ''' Each test gets its own data set and library, because xUnit builds a new instance, and so
    ''' runs this constructor, for every test.
    ''' </summary>
    Private zo_Wj8RowV As DataRowView
    Private zo_Wj1bView As DataView
    Private zc_Folder As String

    Public Sub New()
        TestData.NewDataSet()
        Dim nXxkbh As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        zo_Wj8RowV = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        ' The field list is ordered by sx_xh and shared by every dialog the tests open.
        zo_Wj1bView = New DataView(claDatumBusi.GetXxkTable(zo_Wj8RowV, "wj1b", "Select * From wj1b Order By sx_xh"))
        zc_Folder = shaDataConllPath & "\OutPut\Yb_1"
    End Sub

    Private Function z_Open(ByVal aZdmc() As String) As forFilesOu2
        ' Only templates of bmc "001" are listed, ordered by ybbh. aZdmc passes the fields to
        ' pre-check, or Nothing.
        Dim oWj1dView As New DataView(claDatumBusi.GetXxkTable(zo_Wj8RowV, "wj1d", "Select * From wj1d Where bmc = @p0 Order By ybbh", "001"))
        Dim oForm As New forFilesOu2(zo_Wj8RowV, "001", zo_Wj1bView, oWj1dView, 0, zc_Folder, aZdmc)
        oForm.Show()
        ' DoEvents lets the form's load-time handlers run before the test touches its controls.
        Application.DoEvents()
        Return oForm
    End Function

    Private Shared Sub z_Click(ByVal oForm As Form, ByVal cName As String)
        CType(oForm.Controls.Find(cName, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Types the name, as leaving the box hands it to the row.</summary>
    Private Shared Sub z_Type(ByVal oForm As Form, ByVal cText As String)
        Dim oText As Control = oForm.Controls.Find("TexWjmc", True)(0)
        oText.Text = cText
        ' Setting Text alone does not reach the bound row until the box is validated. WriteValue
        ' pushes it through the first binding at once.
        oText.DataBindings(0).WriteValue()
    End Sub

    ''' <summary>Runs the action while a timer answers each message box with OK: how many were shown.</summary>
    Private Shared Function z_Answered(ByVal oAction As Action) As Integer
        Dim nCount As Integer = 0
        ' Setting DialogResult on a modal box ends its loop, which lets the blocked click return.
        ' The lambda updates the captured local count.
        Dim oTimer As New Timer With {.Interval = 300}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If oForm.GetType.Name.Contains("MessageBox") Then oForm.DialogResult = DialogResult.OK : nCount += 1
                                    Next
                                End Sub
        oTimer.Start()
        ' Ticks fire only while the action's modal loops pump messages. Stopping the timer
        ' afterwards keeps it from answering later boxes.
        oAction()
        oTimer.Stop()
        Return nCount
    End Function

    Private Function z_Wj1d() As DataTable
        Return claDatumBusi.GetXxkTable(zo_Wj8RowV, "wj1d", "Select * From wj1d")
    End Function

    Private Function z_Heads(ByVal cFile As String) As String
        Using oPackage As New ExcelPackage(New IO.FileInfo(cFile))
            Dim oSheet As ExcelWorksheet = oPackage.Workbook.Worksheets(1)
            ' The result is the text of the first four cells of row 4, then "|", then the number
            ' of filled cells in A1:I3. For example, "班级,学号,姓名,|0" means three headers, an empty
            ' fourth column and a blank top area.
            Return String.Join(",", Enumerable.Range(1, 4).Select(Function(n) oSheet.Cells(4, n).Text)) & _
                   "|" & oSheet.Cells(1, 1, 3, 9).Count(Function(c) c.Value IsNot Nothing)
        End Using
    End Function

    ''' <summary>New template, three fields in order, saved and confirmed: the row and its file are in the library.</summary>
    Private Sub z_InsertOne()
        ' These three fields give the headers 班级, 学号 and 姓名 in that order. The new row gets the
        ' default name 样板1.
        Dim oForm As forFilesOu2 = z_Open(New String() {"WJ1_C03", "WJ1_I81", "WJ1_C01"})
        z_Click(oForm, "butSave")
        z_Click(oForm, "butConfirm")
    End Sub

    <Fact>
    Public Sub ConfirmStoresNewTemplateAndItsXlsxWithHeadersInRowFour()
        z_InsertOne()
        Dim oRow As DataRow = z_Wj1d().Rows(0)
        Assert.Equal("样板1|WJ1_C03,WJ1_I81,WJ1_C01|001", oRow("ybmc") & "|" & oRow("ybgs") & "|" & oRow("bmc"))
        Dim cBack As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".xlsx")
        ' The stored file is found by the name built from the row's ybbh. An empty return string
        ' means the download succeeded.
        Assert.Equal("", claDatumBusi.YbwjDownLoad(zo_Wj8RowV, "001", modFilesOu2.z_GetYbName(oRow("ybbh")), cBack))
        Assert.Equal("班级,学号,姓名,|0", z_Heads(cBack))
    End Sub

    <Fact>
    Public Sub RenameAndFieldChangeAreWrittenDeleteRemovesRowAndFileAndClosingUndoes()
        z_InsertOne()
        Dim oForm As forFilesOu2 = z_Open(Nothing)
        ' After the rename and the field change to C02 and C03, the file under the old name must
        ' be gone and the new one must have the headers 性别 and 班级.
        z_Click(oForm, "butEdit")
        z_Type(oForm, "成绩表")
        Dim oGrid As cjCheckGrid = oForm.Controls.Find("CjCheckGrid5", True)(0)
        oGrid.z_CheckClear()
        oGrid.z_CheckSet(New String() {"WJ1_C02", "WJ1_C03"})
        z_Click(oForm, "butSave")
        z_Click(oForm, "butConfirm")
        Assert.Equal("成绩表|WJ1_C02,WJ1_C03", z_Wj1d().Rows(0)("ybmc") & "|" & z_Wj1d().Rows(0)("ybgs"))
        Assert.False(IO.File.Exists(modFilesOu2.z_GetTempYbFile(zc_Folder, "样板1")))
        Assert.Equal("性别,班级,,|0", z_Heads(modFilesOu2.z_GetTempYbFile(zc_Folder, "成绩表")))

        ' Deleted, then closed without 确定: the row stays.
        oForm = z_Open(Nothing)
        Assert.Equal(1, z_Answered(Sub() z_Click(oForm, "butDelete")))
        z_Click(oForm, "butCancel")
        Assert.Equal(1, z_Wj1d().Rows.Count)

        oForm = z_Open(Nothing)
        ' Delete followed by Confirm removes both the wj1d row and its stored file in ybwj.
        z_Answered(Sub() z_Click(oForm, "butDelete"))
        z_Click(oForm, "butConfirm")
        Assert.Equal(0, z_Wj1d().Rows.Count)
        Assert.Equal(0, claDatumBusi.GetXxkTable(zo_Wj8RowV, "ybwj", "Select * From ybwj").Rows.Count)
    End Sub

    <Fact>
    Public Sub FieldChangeOfARowLeftBeforeConfirmRebuildsThatRowsTemplate()
        z_InsertOne()
        z_InsertOne()
        Dim oForm As forFilesOu2 = z_Open(Nothing)
        z_Click(oForm, "butEdit")
        Dim oGrid As cjCheckGrid = oForm.Controls.Find("CjCheckGrid5", True)(0)
        oGrid.z_CheckClear()
        oGrid.z_CheckSet(New String() {"WJ1_C02"})
        z_Click(oForm, "butSave")
        Dim oRowsGrid As DataGridView = oForm.Controls.Find("DataGridView1", True)(0)
        ' The field change is saved on the first row, then the current cell moves to the second
        ' row before Confirm. The first template must still be rebuilt with only 性别, and the
        ' second must keep its original headers.
        oRowsGrid.CurrentCell = oRowsGrid.Rows(1).Cells(0)
        z_Click(oForm, "butConfirm")
        Dim oRows() As DataRow = z_Wj1d().Select("", "ybbh")
        Dim cBack As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".xlsx")
        claDatumBusi.YbwjDownLoad(zo_Wj8RowV, "001", modFilesOu2.z_GetYbName(oRows(0)("ybbh")), cBack)
        Assert.Equal("性别,,,|0", z_Heads(cBack))
        claDatumBusi.YbwjDownLoad(zo_Wj8RowV, "001", modFilesOu2.z_GetYbName(oRows(1)("ybbh")), cBack)
        Assert.Equal("班级,学号,姓名,|0", z_Heads(cBack))
    End Sub

    <Fact>
    Public Sub DuplicateOrEmptyNameAndNoFieldAreRefusedAndEditGoesOn()
        z_InsertOne()
        Dim oForm As forFilesOu2 = z_Open(Nothing)
        ' A new row with no field checked is refused with one message.
        z_Click(oForm, "butAdd")
        Dim oSave As Control = oForm.Controls.Find("butSave", True)(0)
        Assert.Equal(1, z_Answered(Sub() z_Click(oForm, "butSave")))
        CType(oForm.Controls.Find("CjCheckGrid5", True)(0), cjCheckGrid).z_CheckSet(New String() {"WJ1_C04"})
        ' A duplicate name and a blank name are each refused with one message. Save stays enabled,
        ' so editing goes on.
        For Each cName As String In New String() {"样板1", " "}
            z_Type(oForm, cName)
            Assert.Equal(1, z_Answered(Sub() z_Click(oForm, "butSave")))
            Assert.True(oSave.Enabled)
        Next
        z_Type(oForm, "样板一")
        z_Click(oForm, "butSave")
        Assert.False(oSave.Enabled)
        oForm.Close()
    End Sub

    <Fact>
    Public Sub WithoutASourceTableTheDialogWarnsAndCloses()
        ' Passing Nothing instead of a wj1d view makes the dialog warn once on showing and dispose
        ' itself.
        Dim oForm As New forFilesOu2(zo_Wj8RowV, "001", zo_Wj1bView, Nothing, 0, zc_Folder, Nothing)
        Assert.Equal(1, z_Answered(Sub()
                                       oForm.Show()
                                       Application.DoEvents()
                                   End Sub))
        Assert.True(oForm.IsDisposed)
    End Sub

    <Fact>
    Public Sub FieldChooserReturnsCheckedInOrderAndFlagOneWantsWJ1_I81()
        Dim oForm As New forSxSele(zo_Wj1bView, New String() {"WJ1_C04", "WJ1_C01"}, 1)
        oForm.Show()
        Dim oGrid As cjCheckGrid = oForm.Controls.Find("CjCheckGrid1", True)(0)
        Assert.Equal(New String() {"WJ1_C04", "WJ1_C01"}, oGrid.z_CheckedZdmc())
        ' While WJ1_I81 is unchecked under flag 1, Confirm shows a message and leaves DialogResult
        ' at None, so the form stays open.
        Assert.Equal(1, z_Answered(Sub() z_Click(oForm, "butConfirm")))
        Assert.Equal(DialogResult.None, oForm.DialogResult)
        ' The lower-case name still checks the field. It then comes back in upper case and first
        ' in the list.
        oGrid.z_CheckSet(New String() {"wj1_i81"})
        Assert.Equal(New String() {"WJ1_I81", "WJ1_C04", "WJ1_C01"}, oGrid.z_CheckedZdmc())
        z_Click(oForm, "butConfirm")
        Assert.Equal(DialogResult.OK, oForm.DialogResult)
    End Sub
End Class
