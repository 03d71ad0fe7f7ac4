''' <summary>
''' A grid's sort as text ("column ASC" / "column DESC") and back, so that one grid can take
''' another's sorted column and direction.
''' </summary>
Public Module modSortField
    Public Structure struGridSort
        Public cColName As String
        Public nSortDirection As System.ComponentModel.ListSortDirection
    End Structure

    ''' <summary>A grid's sorted column and SortOrder as text; "" when it is not sorted.</summary>
    Public Function SortToBpxzd(ByVal cColName As String, ByVal nSortOrder As Integer) As String
        Select Case nSortOrder
            Case SortOrder.Ascending
                Return cColName & " ASC"
            Case SortOrder.Descending
                Return cColName & " DESC"
        End Select
        Return ""
    End Function

    ''' <summary>The sort that SortToBpxzd wrote; an empty column name when nothing fits.</summary>
    Public Function BpxzdToSort(ByVal cBpxzd As String) As struGridSort
        Dim ostruGridSort As New struGridSort
        ostruGridSort.cColName = ""
        Dim n As Integer = cBpxzd.Trim.LastIndexOf(" "c)
        If n <= 0 Then Return ostruGridSort
        Select Case cBpxzd.Trim.Substring(n + 1).ToUpper
            Case "ASC"
                ostruGridSort.nSortDirection = System.ComponentModel.ListSortDirection.Ascending
            Case "DESC"
                ostruGridSort.nSortDirection = System.ComponentModel.ListSortDirection.Descending
            Case Else
                Return ostruGridSort
        End Select
        ostruGridSort.cColName = cBpxzd.Trim.Substring(0, n).Trim
        Return ostruGridSort
    End Function
End Module
