''' <summary>
''' When loaded, the form hides its confirm button and relabels cancel to close.
''' </summary>
Public Class forXxkPurpose
    Private Sub forXxkPurpose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.butConfirm.Visible = False
        Me.butCancel.Text = "关闭"
    End Sub
End Class
