Public Module modDeleteFile
    ''' <summary>
    ''' Deletes the selected records: 0 for good with their attachments, 1 into the wastebasket,
    ''' 2 only the bookmarks (folder 998). "" when done, else the error.
    ''' </summary>
    Public Function z_DeleteFile(ByVal oFileManager As forFileManager, ByVal oSeleView As DataView, ByVal oLabel As Label, _
                                 ByVal nDeleType As Integer, ByRef nNotDel As Integer) As String
        Throw New NotImplementedException()
    End Function
End Module
