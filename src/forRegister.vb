' Registration dialog that shows a value from claZchm.GetZCHM1, or locks itself once the software
' is registered. The register button, the cancel button and the web dialog all pass a number to
' z_Zc, which saves it through claZchm.z_SaveRegFile and reports the outcome. z_EnabledSet runs at
' load to choose the registered or unregistered layout.
Imports dllLihe_cj
Public Class forRegister
    Inherits dllLihe_cj2.for_Model1

    Private Sub forRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.HelpProvider1.SetHelpKeyword(Me, "67")
        Me.CjEditBox1.Text = "说明" & vbCrLf & "    注册号码每台电脑不同，由供应商根据""识别码""来提供。" & vbCrLf & "如果已有‘注册号码’，输入注册号码后按右侧的『注册』键，完成注册。" & vbCrLf
        Me.butConnectZc.Visible = False
        z_EnabledSet()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.butCancel.Enabled = False
        ' Cancelling still tries to register when registration is enabled and a number is typed,
        ' so a typed number is not lost.
        If Me.butZc.Enabled AndAlso Me.texZchm.Text.Trim <> "" Then
            Dim cZchm As String = Me.texZchm.Text.Trim
            z_Zc(cZchm)
        End If
    End Sub

    Private Sub forRegister_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        System.Windows.Forms.Help.ShowHelp(Me, "SlwlHelp.chm", Windows.Forms.HelpNavigator.TopicId, "67")
    End Sub

    Private Sub butZc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butZc.Click
        ' Disabling during the attempt blocks repeat clicks; it is re-enabled afterwards whether
        ' or not registration succeeded.
        Me.butZc.Enabled = False
        Dim cZchm As String = Me.texZchm.Text.Trim
        If z_Zc(cZchm) Then
            Me.Close()
        End If
        Me.butZc.Enabled = True
    End Sub

    Private Sub butConnectZc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConnectZc.Click
        Me.butConnectZc.Enabled = False

        Dim result As DialogResult
        Dim oForRegistWeb As New forRegistWeb(Me.texSbm.Text.Trim)
        result = oForRegistWeb.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            ' A result starting with "--NO" is a failure message: the prefix is cut off and the
            ' rest is shown. Any other result is treated as the registration number.
            If oForRegistWeb.zc_ZcResult.StartsWith("--NO") Then
                Dim msg As String = oForRegistWeb.zc_ZcResult.Substring("--NO".Length)
                MessageBox.Show(msg, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                Dim strZc As String
                strZc = oForRegistWeb.zc_ZcResult
                Me.texZchm.Text = strZc
                If z_Zc(strZc) Then
                    Me.Close()
                End If
            End If
        End If

        Me.butConnectZc.Enabled = True
    End Sub

    Private Sub z_EnabledSet()
        ' When registered, the stored number is shown read-only and both registration routes are
        ' disabled or hidden.
        If claZchm.IsRegist Then
            Me.CjLabel1.Visible = False
            Me.texSbm.Visible = False
            Me.texZchm.Text = claZchm.GetZCHM1()
            Me.texZchm.ReadOnly = True
            Me.CjEditBox1.Text = "本软件已注册。"
            Me.butZc.Enabled = False
            Me.butConnectZc.Visible = False
        Else
            Me.texSbm.Text = claZchm.GetZCHM1()
        End If
    End Sub

    Private Function z_Zc(ByVal cZchm As String) As Boolean
        Dim result As String
        ' Every space is removed, not only outer ones, so "AB12 CD34" is saved as "AB12CD34".
        cZchm = cZchm.Replace(" ", "")
        Dim cZc As New claZchm
        result = cZc.z_SaveRegFile(cZchm, False, 2)
        ' An empty string from z_SaveRegFile means success, and any other text is the error to
        ' show.
        If result <> "" Then
            MessageBox.Show(result, "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            MainMdiForm.z_ShowXxkNew()
            MessageBox.Show("本软件已注册成功。" & vbCrLf, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If
    End Function

End Class
