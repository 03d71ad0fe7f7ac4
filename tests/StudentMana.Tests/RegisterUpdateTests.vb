''' <summary>
''' Registering (always refused here) and checking for updates against a local site.
''' </summary>
Public Class RegisterUpdateTests
    ''' <summary>
    ''' Counts the modal forms closed by z_MessCloser timers. xUnit makes a new instance for each
    ''' test, so it starts at zero in every test.
    ''' </summary>
    Private zn_Closed As Integer
    ''' <summary>The program's settings (My.Settings there).</summary>
    Private ReadOnly zo_Settings As Configuration.ApplicationSettingsBase = GetType(forRegister).Assembly.GetType("StudentMana.My.MySettings").GetProperty("Default").GetValue(Nothing)

    ''' <summary>
    ''' Searches the whole control tree by name and returns the first match. It throws if no control
    ''' has that name. The result is Object, so callers use .Text and PerformClick through late
    ''' binding.
    ''' </summary>
    Private Shared Function z_Find(ByVal oForm As Form, ByVal cName As String) As Object
        Return oForm.Controls.Find(cName, True)(0)
    End Function

    ''' <summary>Closes every message box that opens while the test clicks, counting them.</summary>
    Private Function z_MessCloser() As Windows.Forms.Timer
        ' A Windows Forms timer ticks on the UI thread. While PerformClick shows a modal message
        ' box, that box's message loop keeps pumping, so Tick fires, closes it, and lets the click
        ' return.
        Dim oTimer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    ' The list is copied with ToList because closing a form
                                    ' removes it from OpenForms while the loop runs.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList
                                        ' In a one-line If, both statements after Then are
                                        ' conditional, so the count rises only when a modal form
                                        ' is actually closed.
                                        If oForm.Modal Then oForm.Close() : zn_Closed += 1
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub RegisterShowsCodeAndWrongNumberStaysUnregisteredAlsoOnClose()
        TestData.NewDataSet()
        ' The registration file is removed so the form opens unregistered.
        IO.File.Delete(shaDefaultPath & "/Zchm.cj")
        Dim oForm As New forRegister
        oForm.Show()
        ' The machine code must be four groups of four upper-case hex digits joined by dashes.
        Assert.Matches("^[0-9A-F]{4}(-[0-9A-F]{4}){3}$", z_Find(oForm, "texSbm").Text)
        ' The closer must be running before the first click that shows a message box, or
        ' PerformClick would block.
        Dim oTimer = z_MessCloser()
        ' Three boxes are expected in all: one for this click with an empty number, one for the
        ' malformed number, and one on Cancel while a wrong number is still typed.
        z_Find(oForm, "butZc").PerformClick()
        z_Find(oForm, "texZchm").Text = "ABCD 1234 EFGH"
        z_Find(oForm, "butZc").PerformClick()
        z_Find(oForm, "texZchm").Text = "wrong#number"
        oForm.butCancel.PerformClick()
        oTimer.Stop()
        Assert.Equal(DialogResult.Cancel, oForm.DialogResult)
        oForm.Dispose()
        Assert.Equal(3, zn_Closed)
        ' None of the attempts may register the program or leave a registration file behind.
        Assert.False(claZchm.IsRegist)
        Assert.False(IO.File.Exists(shaDefaultPath & "/Zchm.cj"))
    End Sub

    <Fact>
    Public Sub SaveRegFileGivesEachReasonAndSavedFileIsCheckedAgain()
        TestData.NewDataSet()
        ' The machine code is taken before the file is tampered with, so it can be compared
        ' afterwards.
        Dim cCode As String = claZchm.GetZCHM1()
        Dim cZc As New claZchm
        ' Each refusal comes back as a message string. Empty, malformed, well-formed but
        ' unmatched, and signature-sized but unmatched numbers each get their own reason.
        Assert.Equal("请输入注册号码。", cZc.z_SaveRegFile("", False, 2))
        Assert.Equal("注册号码格式不正确。", cZc.z_SaveRegFile("wrong#number", False, 2))
        Assert.Equal("注册号码与本机识别码不符。", cZc.z_SaveRegFile("ABCD1234EFGH", False, 2))
        ' A signature-sized number that is not the maker's signature.
        Assert.Equal("注册号码与本机识别码不符。", cZc.z_SaveRegFile(Convert.ToBase64String(New Byte(127) {}), False, 2))

        ' A number put into the file by hand is checked again, not trusted.
        IO.File.WriteAllText(shaDefaultPath & "/Zchm.cj", Convert.ToBase64String(New Byte(127) {}))
        ' The Finally block deletes the planted file even if an assertion fails, so later tests do
        ' not start with it.
        Try
            Assert.False(claZchm.IsRegist)
            Assert.Equal(cCode, claZchm.GetZCHM1())
        Finally
            IO.File.Delete(shaDefaultPath & "/Zchm.cj")
        End Try
    End Sub

    <Fact>
    Public Sub CheckUpdateSaysNewestThenDownloadsNewerThenWaitsThenCannotConnect()
        TestData.NewDataSet()
        Dim cUpdate As String = shaDefaultPath & "/EvrerelUpdate_new"
        ' A download folder left by an earlier run would make the first check look as if something
        ' had been downloaded.
        If IO.Directory.Exists(cUpdate) Then IO.Directory.Delete(cUpdate, True)
        Dim cSite As String = IO.Path.Combine(IO.Path.GetTempPath(), "smsite_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cSite)
        ' The first version.txt has a version and a date but no notes line. The assertion that
        ' follows requires this version not to count as newer.
        IO.File.WriteAllText(cSite & "/version.txt", "5.0.0.1" & vbLf & "2014-02-13" & vbLf)
        IO.File.WriteAllText(cSite & "/notes.txt", "新版本说明")

        ' Port 0 lets the system pick a free port. The listener is stopped again so the Python
        ' server can bind to that port.
        Dim oListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oListener.Start()
        Dim nPort As Integer = CType(oListener.LocalEndpoint, Net.IPEndPoint).Port
        oListener.Stop()
        ' Python's built-in HTTP server serves the temp folder as the update site. Its output is
        ' redirected so it does not reach the test console.
        Dim oServer = Process.Start(New ProcessStartInfo("python3", "-m http.server --bind 127.0.0.1 " & nPort & " --directory " & cSite) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim cOldUrl As String = zo_Settings("UpdateSiteUrl")
        ' The update URL setting is read and written by name. The old value is restored in
        ' Finally.
        zo_Settings("UpdateSiteUrl") = "http://127.0.0.1:" & nPort
        Dim oForm As New forCheckUpdate
        Try
            ' The server is polled up to 50 times, 100 ms apart, until it accepts a connection. If
            ' it never does, the loop simply ends and the check runs anyway.
            For i As Integer = 1 To 50
                Try
                    Using oClient As New Net.Sockets.TcpClient("127.0.0.1", nPort)
                    End Using
                    Exit For
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            oForm.Show()
            z_Find(oForm, "butChecUpdate").PerformClick()
            Assert.Contains("已是最新版本", z_Find(oForm, "ediUpdateMess").Text)
            Assert.False(IO.Directory.Exists(cUpdate))

            ' A newer version with a third line naming notes.txt makes the check download that
            ' file into the update folder and write the version to DownOk_all.cj.
            IO.File.WriteAllText(cSite & "/version.txt", "5.0.10.0" & vbLf & "2026-03-01" & vbLf & "notes.txt" & vbLf)
            z_Find(oForm, "butChecUpdate").PerformClick()
            Assert.Contains("5.0.10.0", z_Find(oForm, "ediUpdateMess").Text)
            Assert.Contains("重新启动", z_Find(oForm, "ediUpdateMess").Text)
            Assert.Equal("新版本说明", IO.File.ReadAllText(cUpdate & "/notes.txt"))
            Assert.Equal("5.0.10.0", IO.File.ReadAllText(cUpdate & "/DownOk_all.cj"))

            ' Checking again after a finished download shows exactly one message box and reports
            ' that the download is complete.
            Dim oTimer = z_MessCloser()
            z_Find(oForm, "butChecUpdate").PerformClick()
            oTimer.Stop()
            Assert.Equal(1, zn_Closed)
            Assert.StartsWith("最新升级程序已经下载完毕", z_Find(oForm, "ediUpdateMess").Text)

            ' With the folder gone and the server stopped, the check must report that it cannot
            ' connect and must not create the folder.
            IO.Directory.Delete(cUpdate, True)
            oServer.Kill()
            oServer.WaitForExit()
            z_Find(oForm, "butChecUpdate").PerformClick()
            Assert.StartsWith("无法连接升级网站", z_Find(oForm, "ediUpdateMess").Text)
            Assert.False(IO.Directory.Exists(cUpdate))
        Finally
            ' Cleanup runs even after a failed assertion: the server is stopped, the URL is
            ' restored and the download folder is removed.
            oForm.Dispose()
            If Not oServer.HasExited Then oServer.Kill()
            zo_Settings("UpdateSiteUrl") = cOldUrl
            If IO.Directory.Exists(cUpdate) Then IO.Directory.Delete(cUpdate, True)
        End Try
    End Sub

    <Fact>
    Public Sub AutoCheckSettingKeepsOffAndOnFromAFirstStartThroughSaveAndReload()
        ' A first start: no saved settings yet (kept in a folder named after the running program).
        Dim cExe As String = IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
        ' User settings are kept under LocalApplicationData in folders named after the entry
        ' program plus a suffix. Deleting them and reloading simulates a first start.
        For Each cDir As String In IO.Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), cExe & "_*", IO.SearchOption.AllDirectories)
            IO.Directory.Delete(cDir, True)
        Next
        zo_Settings.Reload()
        ' Off, then on, then off again: each value is set, the form is closed, the settings are
        ' saved and reloaded, and a new form must show the same value.
        For Each bOn As Boolean In {False, True, False}
            Dim oForm As New forCheckUpdate
            oForm.Show()
            z_Find(oForm, "cheUpdateSet").Checked = bOn
            oForm.Close()
            zo_Settings.Save()
            zo_Settings.Reload()
            oForm = New forCheckUpdate
            oForm.Show()
            Assert.Equal(bOn, CBool(z_Find(oForm, "cheUpdateSet").Checked))
            oForm.Close()
        Next
        ' The update URL must come through these saves and reloads as this value.
        Assert.Equal("http://127.0.0.1:8765/", zo_Settings("UpdateSiteUrl"))
    End Sub
End Class
