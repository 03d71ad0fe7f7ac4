''' <summary>
''' The user's own settings kept across runs: one "key=value" line each in a file of the user's
''' application data folder.
''' </summary>
Public Module modParaFile
    Public zc_ParaFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                                                   "StudentMana", "cjPara.txt")

    Public Function GetPara(ByVal cKey As String) As String
        If Not IO.File.Exists(zc_ParaFile) Then Return ""
        For Each cLine As String In IO.File.ReadAllLines(zc_ParaFile)
            If cLine.StartsWith(cKey & "=") Then Return cLine.Substring(cKey.Length + 1)
        Next
        Return ""
    End Function

    Public Sub PutPara(ByVal cKey As String, ByVal cValue As String)
        Dim aLines As New List(Of String)
        If IO.File.Exists(zc_ParaFile) Then aLines.AddRange(IO.File.ReadAllLines(zc_ParaFile))
        aLines.RemoveAll(Function(cLine) cLine.StartsWith(cKey & "="))
        aLines.Add(cKey & "=" & cValue)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(zc_ParaFile))
        IO.File.WriteAllLines(zc_ParaFile, aLines.ToArray)
    End Sub
End Module
