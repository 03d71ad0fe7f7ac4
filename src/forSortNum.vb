''' <summary>
''' Chooses a new position (CjComboBox1: 1 to the count) for an item.
''' </summary>
Public Class forSortNum
    Inherits for_Mod1

    Public CjComboBox1 As ComboBox

    Public Sub New(ByVal cName As String, ByVal nIndex As Integer, ByVal nCount As Integer)
        Throw New NotImplementedException()
    End Sub
End Class
