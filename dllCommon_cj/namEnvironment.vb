Public Module namEnvironment
    Private zn_LastUnique As Long = 0

    ''' <summary>
    ''' True when the folder exists or can be made, and a file can be written in it; otherwise
    ''' tells the user why not (when bShowMessage).
    ''' </summary>
    Public Function DirWriteOk(ByVal cDirectory As String, ByVal bShowMessage As Boolean) As Boolean
        Try
            IO.Directory.CreateDirectory(cDirectory)
            Dim cTestFile As String = IO.Path.Combine(cDirectory, "~cjWriteTest.tmp")
            IO.File.WriteAllText(cTestFile, "")
            IO.File.Delete(cTestFile)
            Return True
        Catch ex As Exception
            If bShowMessage Then
                MsgBox("文件夹 " & cDirectory & " 不能写入：" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "提示")
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A number that grows with every call, a base for consecutive keys.
    ''' </summary>
    Public Function UniqueLong() As Long
        SyncLock GetType(namEnvironment)
            zn_LastUnique = Math.Max(Now.Ticks \ 10000, zn_LastUnique + 1000)
            Return zn_LastUnique
        End SyncLock
    End Function
End Module
