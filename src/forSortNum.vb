''' <summary>
''' Chooses a new position (CjComboBox1: 1 to the count) for an item.
''' </summary>
Public Class forSortNum
    Inherits for_Mod1

    Public CjComboBox1 As ComboBox
    ''' <summary>
    ''' The starting index, put back when the dialog is left without confirming.
    ''' </summary>
    Private ReadOnly zn_Index As Integer

    Public Sub New(ByVal cName As String, ByVal nIndex As Integer, ByVal nCount As Integer)
        Dim oLabel As New cjLabel
        oLabel.AutoSize = True
        oLabel.Location = New Point(16, 16)
        oLabel.Text = "‘" & cName & "’的新位置："
        CjComboBox1 = New ComboBox
        CjComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        CjComboBox1.Location = New Point(16, 42)
        ' Item n-1 holds position n, so nIndex must lie from 0 to nCount-1; for example, nIndex 2
        ' with nCount 5 shows "3".
        For n As Integer = 1 To nCount
            CjComboBox1.Items.Add(n.ToString)
        Next
        CjComboBox1.SelectedIndex = nIndex
        zn_Index = nIndex
        SpliForm.Panel1.Controls.AddRange(New Control() {oLabel, CjComboBox1})
        Text = "排序"
        ClientSize = New Size(280, 130)
        SpliForm.SplitterDistance = 80
    End Sub

    Private Sub butConfirm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butConfirm.Click
        z_close(1)
    End Sub

    ''' <summary>
    ''' Callers read CjComboBox1.SelectedIndex after closing, so a cancelled dialog must report the
    ''' starting index.
    ''' </summary>
    Private Sub forSortNum_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closed without 确定: the item keeps its place.
        If DialogResult <> DialogResult.OK Then CjComboBox1.SelectedIndex = zn_Index
    End Sub
End Class
