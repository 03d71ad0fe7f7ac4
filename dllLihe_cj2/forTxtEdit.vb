Imports dllLihe_cj

''' <summary>
''' A text editor dialog: TexStrEdit holds the text; zl_Changed is True when the user confirmed a
''' changed text.
''' </summary>
Public Class forTxtEdit
    Inherits for_Mod1

    Public TexStrEdit As cjEditBox
    Public zl_Changed As Boolean = False
    Private ReadOnly zc_Original As String

    Public Sub New(ByVal cText As String)
        Me.New(cText, 0)
    End Sub

    Public Sub New(ByVal cText As String, ByVal nFlag As Integer)
        TexStrEdit = New cjEditBox
        TexStrEdit.Dock = DockStyle.Fill
        TexStrEdit.WordWrap = False
        TexStrEdit.Text = cText
        SpliForm.Panel1.Controls.Add(TexStrEdit)
        ClientSize = New Size(420, 460)
        SpliForm.SplitterDistance = 410
        zc_Original = cText
    End Sub

    Private Sub butConfirm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butConfirm.Click
        zl_Changed = TexStrEdit.Text <> zc_Original
        z_close(1)
    End Sub
End Class
