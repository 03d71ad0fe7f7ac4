''' <summary>
''' The user's font settings for lists and trees.
''' </summary>
Public Class claPubunit
    Public Shared cjFontSize As Single = 9
    Public Shared cjFontType As String = "SimSun"
End Class
