Public Module modGloba2
    ''' <summary>The date of the last cleaning of the libraries, kept across runs.</summary>
    Public Property cXxkPackTime() As String
        Get
            Return GetPara("cXxkPackTime")
        End Get
        Set(ByVal value As String)
            PutPara("cXxkPackTime", value)
        End Set
    End Property
End Module
