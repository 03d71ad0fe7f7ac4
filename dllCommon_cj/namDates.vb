''' <summary>
''' Formats dates as sortable text: yyyy-MM-dd alone, or with 24-hour HH:mm:ss time.
''' </summary>
Public Module namDates
    Public Function DateToStr_d(ByVal dDate As Date) As String
        Return dDate.ToString("yyyy-MM-dd")
    End Function

    Public Function DateToStr_s(ByVal dDate As Date) As String
        Return dDate.ToString("yyyy-MM-dd HH:mm:ss")
    End Function
End Module
