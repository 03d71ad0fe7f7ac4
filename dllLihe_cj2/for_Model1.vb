Imports dllLihe_cj

''' <summary>
''' The base of the dialogs laid out freely: a line (cjLine1) above butConfirm and butCancel, a
''' help provider and the help button.
''' </summary>
Public Class for_Model1
    Inherits Form

    Public WithEvents cjLine1 As Label
    Public WithEvents butConfirm As cjButton
    Public WithEvents butCancel As cjButton
    Public HelpProvider1 As HelpProvider

    Public Sub New()
        cjLine1 = New Label
        butConfirm = New cjButton
        butCancel = New cjButton
        HelpProvider1 = New HelpProvider

        cjLine1.BorderStyle = BorderStyle.Fixed3D
        cjLine1.Name = "cjLine1"
        cjLine1.Size = New Size(300, 2)
        butConfirm.Text = "确定"
        butConfirm.Name = "butConfirm"
        butConfirm.Size = New Size(75, 25)
        butCancel.Text = "取消"
        butCancel.Name = "butCancel"
        butCancel.Size = New Size(75, 25)
        butCancel.DialogResult = DialogResult.Cancel
        Controls.Add(cjLine1)
        Controls.Add(butConfirm)
        Controls.Add(butCancel)

        HelpButton = True
        MaximizeBox = False
        MinimizeBox = False
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>
    ''' Closes the dialog: 1 with OK, 0 with Cancel.
    ''' </summary>
    Public Sub z_close(ByVal nResult As Integer)
        DialogResult = If(nResult = 1, DialogResult.OK, DialogResult.Cancel)
        Close()
    End Sub

    ''' <summary>
    ''' Makes the grid's rows and headings taller by the system's text size (shaSysSizeLarge).
    ''' </summary>
    Public Sub z_CtrlsBuju_Grid(ByVal oGrid As DataGridView)
        If shaSysSizeLarge < 110 Then Return
        oGrid.RowTemplate.Height = CInt(oGrid.RowTemplate.Height * shaSysSizeLarge / 100)
        oGrid.ColumnHeadersHeight = CInt(oGrid.ColumnHeadersHeight * shaSysSizeLarge / 100)
    End Sub
End Class
