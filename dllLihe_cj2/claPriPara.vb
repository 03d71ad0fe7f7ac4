''' <summary>
''' The saved width and height of the dialogs that keep their size across runs.
''' </summary>
Public Class claPriPara
    Public Shared Function z_GetFlEdit() As String()
        Return GetPara("FlEditSize").Split(","c)
    End Function

    Public Shared Sub z_PutFlEdit(ByVal aSize() As String)
        PutPara("FlEditSize", String.Join(",", aSize))
    End Sub

    Public Shared Function z_GetFlMult() As String()
        Return GetPara("FlMultSize").Split(","c)
    End Function

    Public Shared Sub z_PutFlMult(ByVal aSize() As String)
        PutPara("FlMultSize", String.Join(",", aSize))
    End Sub

    ''' <summary>
    ''' The width and height of a saved size; False when none is saved.
    ''' </summary>
    Public Shared Function z_GetFormSize(ByVal aSize() As String, ByRef nWidth As Integer, ByRef nHeight As Integer) As Boolean
        If aSize Is Nothing OrElse aSize.Length < 2 Then Return False
        Return Integer.TryParse(aSize(0), nWidth) AndAlso Integer.TryParse(aSize(1), nHeight) AndAlso nWidth > 0 AndAlso nHeight > 0
    End Function
End Class
