Imports dllLihe_cj.Enums

Public Module modFileSystem
    Private Const conFilenamesSep As Char = ";"c

    ''' <summary>
    ''' DirRename moves the folder cSource to cTarget (merging into it); ybwjClear deletes the local
    ''' copy cSource of a template file. False when it failed (told to the user when bShowMessage).
    ''' </summary>
    Public Function FileSysOperation(ByVal cSource As String, ByVal cTarget As String, _
                                     ByVal nDetail As DatumOperDetail, ByVal bShowMessage As Boolean) As Boolean
        Try
            Select Case nDetail
                Case DatumOperDetail.DirRename
                    My.Computer.FileSystem.MoveDirectory(cSource, cTarget, True)
                Case DatumOperDetail.ybwjClear
                    If IO.File.Exists(cSource) Then IO.File.Delete(cSource)
            End Select
            Return True
        Catch ex As Exception
            If bShowMessage Then MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the folder already holds a data set (JL.sdf).
    ''' </summary>
    Public Function DTConllExist(ByVal cDirectory As String) As Boolean
        Return IO.File.Exists(IO.Path.Combine(cDirectory, "JL.sdf"))
    End Function

    ''' <summary>
    ''' A record's stored attachment list (paths in the library folder, separated by ";") as the
    ''' attachments' names.
    ''' </summary>
    Public Function FilenamesToNames(ByVal cFilenames As String) As String
        Dim aNames As New List(Of String)
        For Each cFile As String In FilenamesToArr(cFilenames)
            aNames.Add(IO.Path.GetFileName(cFile.Trim.Replace("\", "/")))
        Next
        Return String.Join("; ", aNames)
    End Function

    ''' <summary>
    ''' The attachment paths of a record's stored list.
    ''' </summary>
    Public Function FilenamesToArr(ByVal cFilenames As String) As String()
        Return cFilenames.Split(New Char() {conFilenamesSep}, StringSplitOptions.RemoveEmptyEntries)
    End Function
End Module
