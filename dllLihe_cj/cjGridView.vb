''' <summary>
''' The grid of a project's records: columns from the field rows (wj1b), rows from a records view.
''' </summary>
Public Class cjGridView
    Inherits DataGridView

    ''' <summary>
    ''' Makes one column per field row: Name and DataPropertyName sx_zd, header sx_mc.
    ''' </summary>
    Public Sub FrashGridView(ByVal oWj1bView As DataView)
        AutoGenerateColumns = False
        Columns.Clear()
        For Each oWj1bRowV As DataRowView In oWj1bView
            Dim oColumn As New DataGridViewTextBoxColumn
            oColumn.Name = oWj1bRowV("sx_zd").ToString.Trim
            oColumn.DataPropertyName = oColumn.Name
            oColumn.HeaderText = oWj1bRowV("sx_mc").ToString.Trim
            oColumn.SortMode = DataGridViewColumnSortMode.Automatic
            Columns.Add(oColumn)
        Next
    End Sub

    ''' <summary>
    ''' Shows the records of the view that pass the filter ("" for all).
    ''' </summary>
    Public Sub FrashData(ByVal oView As DataView, ByVal cFilter As String)
        oView.RowFilter = cFilter
        DataSource = oView
    End Sub
End Class
