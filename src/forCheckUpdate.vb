' Shows this build's version and date, lets the user check for updates, and saves whether update
' checking is on. The setting stores this as a date: 1/1/1900 means off. Load reads that date into
' the checkbox. Closing writes the checkbox back into the date. The button runs z_CheckUpdate only
' when no finished download is already waiting.
Imports dllCommon_cj
Imports dllLihe_cj

Public Class forCheckUpdate

	''' <summary>
	''' Created once at load and reused to show and hide the waiting message during each check.
	''' </summary>
	Private zo_WaitMess As Label

    Private Sub forCheckUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        zo_WaitMess = ShowMess("", Me)

        labVerNumb.Text = "5.0.0.1"
        labVerDate.Text = DateToStr_d(#2/13/2014#)

        If My.Settings.tVersionCheckDate = #1/1/1900# Then cheUpdateSet.Checked = False Else cheUpdateSet.Checked = True
    End Sub

    Private Sub butChecUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butChecUpdate.Click
        Dim cFilePath As String = shaDefaultPath & "\EvrerelUpdate_new"

        ' An existing marker file means an update is already downloaded, so the user is told to
        ' restart and no new check runs.
        Dim cFileName As String = cFilePath & "\DownOk_all.cj"
        If IO.File.Exists(cFileName) = True Then
            Dim cMess As String = "最新升级程序已经下载完毕，需重新启动本软件，完成升级操作。"
            MessageBox.Show(cMess, "提示", MessageBoxButtons.OK)

            ediUpdateMess.Text = cMess
            Exit Sub
        End If

        ' The button stays disabled until z_CheckUpdate returns and its result is shown.
        butChecUpdate.Enabled = False
        ShowMess("连接官网，检查软件版本 ...", zo_WaitMess)

        Dim cMessResult As String = z_CheckUpdate()
        ediUpdateMess.Text = cMessResult

        NoShow(zo_WaitMess)
        butChecUpdate.Enabled = True
    End Sub

    Private Sub cheUpdateSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cheUpdateSet.CheckedChanged

    End Sub

    Private Sub forCheckUpdate_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If cheUpdateSet.Checked = True Then
            ' Turning checking on replaces only the off marker, with 1/1/2000, so an existing real
            ' check date is kept.
            If My.Settings.tVersionCheckDate = #1/1/1900# Then
                My.Settings.tVersionCheckDate = #1/1/2000#
            End If
        Else
            If My.Settings.tVersionCheckDate <> #1/1/1900# Then
                My.Settings.tVersionCheckDate = #1/1/1900#
            End If
        End If

    End Sub
End Class
