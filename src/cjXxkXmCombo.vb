''' <summary>
''' Lists the data set's libraries and their projects.
''' </summary>
Public Class cjXxkXmCombo
    Inherits UserControl

    Public Property XmFl_CMStrip As ContextMenuStrip

    Public Sub z_Load2(ByVal nXxkbh As Integer, ByVal cBmc As String, ByVal nFlag As Integer, ByVal cExcluded As String)
        Throw New NotImplementedException()
    End Sub
End Class
