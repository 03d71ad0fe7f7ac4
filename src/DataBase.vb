Public Class DataBase
    ''' <summary>True when a row of the table holds the value in the field.</summary>
    Public Shared Function z_FdValueExist(ByVal oTable As DataTable, ByVal cField As String, ByVal oValue As Object) As Boolean
        For Each oRow As DataRow In oTable.Rows
            If oRow.RowState <> DataRowState.Deleted AndAlso oRow(cField).ToString.Trim = oValue.ToString.Trim Then Return True
        Next
        Return False
    End Function
End Class
