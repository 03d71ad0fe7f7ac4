''' <summary>
''' The registration of this computer: its identification code and the saved number.
''' </summary>
Public Class claZchm
    Public Shared Function IsRegist() As Boolean
        Throw New NotImplementedException()
    End Function

    Public Shared Function GetZCHM1() As String
        Throw New NotImplementedException()
    End Function

    ''' <summary>"" when the number is valid and saved; else the reason.</summary>
    Public Function z_SaveRegFile(ByVal cZchm As String, ByVal bFlag As Boolean, ByVal nFlag As Integer) As String
        Throw New NotImplementedException()
    End Function
End Class

''' <summary>
''' Stand-in for the online-registration service (a licence server): it always refuses.
''' </summary>
Public Class forRegistWeb
    Inherits Form

    Public zc_ZcResult As String = ""

    Public Sub New(ByVal cSbm As String)
        Throw New NotImplementedException()
    End Sub
End Class
