''' <summary>
''' Checks the update site (base address in My.Settings.UpdateSiteUrl). The site publishes
''' version.txt: line 1 the newest version, line 2 its date, then one file name a line, each
''' file lying beside version.txt.
''' </summary>
Public Module modCheckUpdate
    ''' <summary>The version of this program, as forCheckUpdate shows it.</summary>
    Private Const zc_Version As String = "5.0.0.1"

    ''' <summary>
    ''' Asks the update site for the newest version, fetches it when newer; the message to show.
    ''' </summary>
    Public Function z_CheckUpdate() As String
        Dim cSite As String = My.Settings.UpdateSiteUrl.TrimEnd("/"c) & "/"
        Dim aLines() As String
        Using oWeb As New Net.WebClient
            oWeb.Encoding = Text.Encoding.UTF8
            Try
                aLines = oWeb.DownloadString(cSite & "version.txt").Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Catch ex As Net.WebException
                Return "无法连接升级网站 " & cSite & "，请检查网络后再试。" & vbCrLf & ex.Message
            End Try
            Dim cNewVer As String = aLines(0).Trim
            Dim cNewDate As String = aLines(1).Trim
            If New Version(cNewVer) <= New Version(zc_Version) Then
                Return "当前版本 " & zc_Version & " 已是最新版本。" & vbCrLf & "官网最新版本：" & cNewVer & "（" & cNewDate & "）"
            End If

            Dim cPath As String = shaDefaultPath & "\EvrerelUpdate_new"
            IO.Directory.CreateDirectory(cPath)
            Try
                For i As Integer = 2 To aLines.Length - 1
                    oWeb.DownloadFile(cSite & Uri.EscapeDataString(aLines(i).Trim), cPath & "\" & aLines(i).Trim)
                Next
            Catch ex As Net.WebException
                Return "下载新版本 " & cNewVer & " 失败，请稍后再试。" & vbCrLf & ex.Message
            End Try
            IO.File.WriteAllText(cPath & "\DownOk_all.cj", cNewVer)
            Return "发现新版本 " & cNewVer & "（" & cNewDate & "），已下载完毕，需重新启动本软件，完成升级操作。"
        End Using
    End Function
End Module
