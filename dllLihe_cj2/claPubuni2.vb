''' <summary>
''' The names the program shows for its parts, and the user's display choices.
''' </summary>
Public Class claPubuni2
    Public Shared cMc_Xxk As String = "信息库"
    Public Shared cMc_Xm As String = "项目"
    Public Shared cMc_Fl As String = "分类"
    ''' <summary>How many levels of a category tree are shown open (0 for all).</summary>
    Public Shared nFlExpand As Integer = 0
    ''' <summary>The style of the category menu: 0 is the three-level menu.</summary>
    Public Shared nXxkFlCMStrip As Integer = 0
End Class
