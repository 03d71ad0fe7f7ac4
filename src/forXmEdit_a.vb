''' <summary>
''' A dialog that loads CjXxkXmCombo1 from the constructor's arguments and shows that combo only
''' while radiCurr is unchecked. Cancel and Confirm both end the dialog through z_close, passing 0
''' or 1.
''' </summary>
Public Class forXmEdit_a
    Inherits dllEvrerel_cj2.for_Model1
    Public Sub New( _
        ByVal nXxkbh As Integer, _
        ByVal cBmc As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        CjXxkXmCombo1.z_Load2(nXxkbh, cBmc, 1, "998,999,")
        ' If radiCurr was unchecked, this raises CheckedChanged, so the combo starts hidden.
        radiCurr.Checked = True

    End Sub

    Private Sub forXmEdit_a_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        z_close(0)
    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        z_close(1)
    End Sub

    Private Sub radiCurr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radiCurr.CheckedChanged

        ' The combo's visibility is always the inverse of radiCurr.Checked.
        If radiCurr.Checked Then
            CjXxkXmCombo1.Visible = False
        Else
            CjXxkXmCombo1.Visible = True
        End If
    End Sub
End Class
