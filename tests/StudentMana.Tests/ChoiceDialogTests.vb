''' <summary>
''' The choice dialogs as their callers use them: construct, ShowDialog, click, read the answer.
''' </summary>
Public Class ChoiceDialogTests

    ' Shows the dialog as a caller does; oAct runs on it once shown and must close it.
    Private Function z_Dialog(ByVal oForm As Form, ByVal oAct As Action) As DialogResult
        ' oAct runs from Shown, inside ShowDialog's loop. A failure there is kept, and the form
        ' disposed so that ShowDialog returns. The failure is then rethrown on the caller's side,
        ' where the test runner sees it.
        Dim oErr As Exception = Nothing
        AddHandler oForm.Shown, Sub()
                                    Try
                                        oAct()
                                    Catch ex As Exception
                                        oErr = ex
                                        oForm.Dispose()
                                    End Try
                                End Sub
        Dim nResult As DialogResult = oForm.ShowDialog()
        If oErr IsNot Nothing Then Throw New Exception(oErr.Message, oErr)
        Return nResult
    End Function

    Private Function z_Find(Of T As Control)(ByVal oForm As Form, ByVal cName As String) As T
        Return CType(oForm.Controls.Find(cName, True)(0), T)
    End Function

    Private Function z_Codes(ByVal oCombo As ComboBox) As String()
        ' The combo box's items are DataRowViews, and their bmc column gives the project codes.
        Return oCombo.Items.Cast(Of DataRowView).Select(Function(o) o("bmc").ToString).ToArray
    End Function

    <Fact>
    Public Sub XmEditOpensOnCurrentProjectAndOtherShowsLibrariesProjectsWithout998And999()
        TestData.NewDataSet()
        Dim n1 As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        Dim n2 As Integer = claDatumBusi.NewXxk(Enums.XxkPurpose.Normal)
        Dim oWj8RowV As DataRowView = claDatumBusi.GetWj8RowV(shaWJ8_v, n2)
        claDatumBusi.ChangeTable(oWj8RowV, "Insert Into wj5 (bmc, xmmc) Values ('002', ?)", "成绩")
        ' Library n2 gets projects 002 and 999. Only 001 and 002 may be listed after it is picked.
        claDatumBusi.ChangeTable(oWj8RowV, "Insert Into wj5 (bmc, xmmc) Values ('999', ?)", "其它")

        Dim oForm As New forXmEdit_a(n1, "001")
        Dim oPicker As cjXxkXmCombo = z_Find(Of cjXxkXmCombo)(oForm, "CjXxkXmCombo1")
        Dim nResult As DialogResult = z_Dialog(oForm, Sub()
                ' The dialog starts on the current project with the picker hidden; choosing
                ' radiOther shows it.
                Assert.True(z_Find(Of RadioButton)(oForm, "radiCurr").Checked)
                Assert.False(oPicker.Visible)
                z_Find(Of RadioButton)(oForm, "radiOther").PerformClick()
                Assert.True(oPicker.Visible)
                ' Both libraries are listed, and the dialog's own library n1 is preselected.
                Assert.Equal(2, oPicker.cboXxk.Items.Count)
                Assert.Equal(n1, CInt(CType(oPicker.cboXxk.SelectedItem, DataRowView)("xxkbh")))
                Assert.Equal({"001"}, z_Codes(oPicker.cboXm))
                oPicker.cboXxk.SelectedIndex = 1
                Assert.Equal({"001", "002"}, z_Codes(oPicker.cboXm))
                Assert.Equal("学生档案", oPicker.cboXm.Text)
                oForm.butConfirm.PerformClick()
            End Sub)
        Assert.Equal(DialogResult.OK, nResult)

        Dim oForm2 As New forXmEdit_a(n2, "002")
        ' The constructor alone, before any showing, sets the project box to the given project's
        ' name.
        Assert.Equal("成绩", z_Find(Of cjXxkXmCombo)(oForm2, "CjXxkXmCombo1").cboXm.Text)
        Assert.Equal(DialogResult.Cancel, z_Dialog(oForm2, Sub() oForm2.butCancel.PerformClick()))
    End Sub

    <Fact>
    Public Sub HzkmChecksPresetCodesAndGivesCheckedCodesOrNothing()
        Dim oForm As New forHzkm({"语文", "数学", "英语"}, {"01", "02", "03"}, {"03"})
        Assert.Equal(DialogResult.OK, z_Dialog(oForm, Sub()
                Dim aBoxes() As cjCheckBox = oForm.SpliForm.Panel1.Controls.OfType(Of cjCheckBox).ToArray
                Assert.Equal({"语文", "数学", "英语"}, aBoxes.Select(Function(o) o.Text).ToArray)
                Assert.Equal({False, False, True}, aBoxes.Select(Function(o) o.Checked).ToArray)
                aBoxes(0).Checked = True
                oForm.butConfirm.PerformClick()
            End Sub))
        ' The codes of checked boxes come back in display order: 01 checked by the test plus the
        ' preset 03.
        Assert.Equal({"01", "03"}, oForm.z_GetHzkmBmc())

        Dim oNone As New forHzkm({"语文", "数学"}, {"01", "02"}, Nothing)
        z_Dialog(oNone, Sub() oNone.butConfirm.PerformClick())
        ' When nothing is preset and nothing is checked, the result is Nothing rather than an
        ' empty array.
        Assert.Null(oNone.z_GetHzkmBmc())
    End Sub

    <Fact>
    Public Sub ItemsSeleGivesItemsApartFromRemarksAndFlag3GivesTwoWayChoiceFirst()
        Dim oForm As New forItemsSele("统计", New String(,) {{"总分", "z"}, {"平均分", "p"}}, {True, False}, 0, 1)
        z_Dialog(oForm, Sub()
                ' Flag 0 adds a third box, 评语, after the given items. Its state is read through
                ' z_GePingyuSele and is not part of the array.
                Assert.Equal({"总分", "平均分", "评语"}, oForm.SpliForm.Panel1.Controls.OfType(Of cjCheckBox).Select(Function(o) o.Text).ToArray)
                oForm.butConfirm.PerformClick()
            End Sub)
        Assert.Equal({True, False}, oForm.z_GetItemsSele_arr())
        Assert.True(oForm.z_GePingyuSele())

        Dim oForm3 As New forItemsSele("统计", New String(,) {{"按班级"}, {"按学生"}, {"总分"}}, {False, True, True}, 3, 1)
        z_Dialog(oForm3, Sub()
                ' With flag 3, the first two items become radio buttons in one panel and the rest
                ' stay check boxes. The array still holds an entry for each of the three items.
                Dim aRadios() As cjRadioButton = oForm3.SpliForm.Panel1.Controls.OfType(Of cjPanel).Single.Controls.OfType(Of cjRadioButton).ToArray
                Assert.Equal({"按班级", "按学生"}, aRadios.Select(Function(o) o.Text).ToArray)
                Assert.Equal({"总分"}, oForm3.SpliForm.Panel1.Controls.OfType(Of cjCheckBox).Select(Function(o) o.Text).ToArray)
                aRadios(0).PerformClick()
                oForm3.butConfirm.PerformClick()
            End Sub)
        Assert.Equal({True, False, True}, oForm3.z_GetItemsSele_arr())
        Assert.False(oForm3.z_GePingyuSele())
    End Sub

    <Fact>
    Public Sub FilesOu3RefusesClosingWithoutChoiceAndGivesEachChoice()
        Dim oForm As New forFilesOu3("20240101083000")
        Dim cCaption As String = Nothing
        Dim bOpen As Boolean
        Dim aValues As New List(Of Integer)
        ' Closes the message box that the refusal shows.
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    Dim oBox As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o IsNot oForm)
                                    If oBox Is Nothing Then Return
                                    cCaption = oBox.Text
                                    oBox.Close()
                                End Sub
        z_Dialog(oForm, Sub()
                oTimer.Start()
                ' Cancel with no choice made is refused: a box appears and the dialog stays
                ' visible.
                oForm.butCancel.PerformClick()
                oTimer.Stop()
                bOpen = oForm.Visible
                For n As Integer = 1 To 4
                    ' Radio button n gives the value n.
                    z_Find(Of RadioButton)(oForm, "CjRadioButton" & n).PerformClick()
                    aValues.Add(oForm.z_GetSeleVal())
                Next
                ' Once a choice is made, Cancel closes the dialog and the chosen value 2 remains.
                z_Find(Of RadioButton)(oForm, "CjRadioButton2").PerformClick()
                oForm.butCancel.PerformClick()
            End Sub)
        Assert.True(bOpen)
        Assert.Equal("提示", cCaption)
        Assert.Equal({1, 2, 3, 4}, aValues)
        Assert.Equal(2, oForm.z_GetSeleVal())
        ' The string given to the constructor appears unchanged in CjTextBox1.
        Assert.Equal("20240101083000", z_Find(Of TextBox)(oForm, "CjTextBox1").Text)
    End Sub
End Class
