Public Module modOpenFile
    ''' <summary>
    ''' Opens the file with its usual program; False (quietly) where none is set.
    ''' </summary>
    Public Function OpenFileID(ByVal cFile As String) As Boolean
        Try
            Process.Start(New ProcessStartInfo(cFile) With {.UseShellExecute = True})
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
