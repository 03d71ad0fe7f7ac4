''' <summary>
''' Turns a list kept as text into an array and back.
''' </summary>
Public Module namArrays
    Private Const conItemSep As String = ","

    ''' <summary>
    ''' byLines True: one item per line, leading spaces kept; False: items separated by commas.
    ''' Nothing for an empty text.
    ''' </summary>
    Public Function StrToArr(ByVal cText As String, ByVal byLines As Boolean) As String()
        If cText Is Nothing OrElse cText.Length = 0 Then Return Nothing
        If byLines Then
            Return cText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
        End If
        Return cText.Split(New String() {conItemSep}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' The inverse of StrToArr; Nothing for an empty array.
    ''' </summary>
    Public Function ArrToStr(ByVal aStr() As String, ByVal byLines As Boolean) As String
        If aStr Is Nothing OrElse aStr.Length = 0 Then Return Nothing
        Return String.Join(If(byLines, vbCrLf, conItemSep), aStr)
    End Function
End Module
