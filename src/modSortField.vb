Public Module modSortField
    Public Structure struGridSort
        Public cColName As String
        Public nSortDirection As System.ComponentModel.ListSortDirection
    End Structure

    ''' <summary>A grid's sorted column and SortOrder as text.</summary>
    Public Function SortToBpxzd(ByVal cColName As String, ByVal nSortOrder As Integer) As String
        Throw New NotImplementedException()
    End Function

    ''' <summary>The sort that SortToBpxzd wrote; an empty column name when nothing fits.</summary>
    Public Function BpxzdToSort(ByVal cBpxzd As String) As struGridSort
        Throw New NotImplementedException()
    End Function
End Module
