Public Module modFilesOu2
    Public Sub z_AddNewRow(ByVal oWj1dView As DataView, ByVal cBmc As String)
        Throw New NotImplementedException()
    End Sub

    Public Function z_GetTempYbFile(ByVal cFolder As String, ByVal cYbmc As String) As String
        Throw New NotImplementedException()
    End Function

    Public Function z_GetYbName(ByVal nYbbh As Integer) As String
        Throw New NotImplementedException()
    End Function

    Public Function z_IsOk_Ybmc(ByVal oWj1dView As DataView, ByVal cYbmc As String, ByVal nFlag As Integer) As Boolean
        Throw New NotImplementedException()
    End Function

    Public Function z_YbmcChange(ByVal cYbmcNew As String, ByVal cYbmcOld As String, ByVal cFolder As String) As Boolean
        Throw New NotImplementedException()
    End Function
End Module

Public Module modOutExcel
    Public Function z_OutExce_Yb(ByVal bRebuildHeads As Boolean, ByVal bOpen As Boolean, ByVal aZdmc As Array, ByVal cFile As String, _
                                 ByVal cXxkmc As String, ByVal oLabel As Label, ByVal nAppRtn As Integer) As Integer
        Throw New NotImplementedException()
    End Function
End Module
