Public Class DataBase
    ''' <summary>True when a row of the table holds the value in the field.</summary>
    Public Shared Function z_FdValueExist(ByVal oTable As DataTable, ByVal cField As String, ByVal oValue As Object) As Boolean
        Throw New NotImplementedException()
    End Function
End Class
