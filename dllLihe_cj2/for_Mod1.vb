Imports dllLihe_cj

''' <summary>
''' The base of the dialogs: SpliForm (Panel1 the content, Panel2 the buttons), SpliBottom in its
''' Panel2 (Panel1 free, Panel2 butConfirm and butCancel), a help provider and the help button.
''' </summary>
Public Class for_Mod1
    Inherits Form

    Public WithEvents SpliForm As SplitContainer
    Public WithEvents SpliBottom As SplitContainer
    Public WithEvents butConfirm As cjButton
    Public WithEvents butCancel As cjButton
    Public HelpProvider1 As HelpProvider

    Public Sub New()
        SpliForm = New SplitContainer
        SpliBottom = New SplitContainer
        butConfirm = New cjButton
        butCancel = New cjButton
        HelpProvider1 = New HelpProvider

        SpliForm.Dock = DockStyle.Fill
        SpliForm.Orientation = Orientation.Horizontal
        SpliForm.FixedPanel = FixedPanel.Panel2
        SpliForm.Name = "SpliForm"
        SpliBottom.Dock = DockStyle.Fill
        SpliBottom.FixedPanel = FixedPanel.Panel2
        SpliBottom.Name = "SpliBottom"
        butConfirm.Text = "确定"
        butConfirm.Name = "butConfirm"
        butConfirm.Size = New Size(75, 25)
        butConfirm.Location = New Point(8, 10)
        butConfirm.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        butCancel.Text = "取消"
        butCancel.Name = "butCancel"
        butCancel.Size = New Size(75, 25)
        butCancel.Location = New Point(90, 10)
        butCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ' The button bar starts wide enough for both buttons, which keep to its right edge.
        SpliBottom.Size = New Size(260, 46)
        SpliBottom.SplitterDistance = 78
        SpliBottom.Panel2.Controls.Add(butConfirm)
        SpliBottom.Panel2.Controls.Add(butCancel)
        SpliForm.Panel2.Controls.Add(SpliBottom)
        Controls.Add(SpliForm)

        HelpButton = True
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        z_close(0)
    End Sub

    ''' <summary>
    ''' Closes the dialog: 1 with OK, 0 with Cancel.
    ''' </summary>
    Public Sub z_close(ByVal nResult As Integer)
        DialogResult = If(nResult = 1, DialogResult.OK, DialogResult.Cancel)
        Close()
    End Sub
End Class
