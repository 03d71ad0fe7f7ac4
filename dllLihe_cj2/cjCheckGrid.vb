''' <summary>
''' A grid of field rows (wj1b) with a check column and up/down order.
''' </summary>
Public Class cjCheckGrid
    Inherits UserControl

    Public Sub z_Load(ByVal oWj1bView As DataView)
        Throw New NotImplementedException()
    End Sub

    Public Sub z_Load(ByVal oWj1bView As DataView, ByVal cXmmc As String, ByVal cWjfl As String)
        Throw New NotImplementedException()
    End Sub

    Public Sub z_CheckSet(ByVal aZdmc() As String)
        Throw New NotImplementedException()
    End Sub

    Public Sub z_CheckClear()
        Throw New NotImplementedException()
    End Sub

    Public Function z_CheckedZdmc() As String()
        Throw New NotImplementedException()
    End Function

    Public Function z_GetSxZdmc() As Array
        Throw New NotImplementedException()
    End Function
End Class
