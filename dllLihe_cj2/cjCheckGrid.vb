''' <summary>
''' A grid of field rows (wj1b) with a check column and up/down order: the user checks the fields
''' wanted and puts them in the order wanted (a shown name sx_mc per row, its column name sx_zd hidden).
''' </summary>
Public Class cjCheckGrid
    Inherits UserControl

    Private WithEvents zo_Grid As New DataGridView
    Private WithEvents butUp As New dllLihe_cj.cjButton
    Private WithEvents butDown As New dllLihe_cj.cjButton

    Public Sub New()
        zo_Grid.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "Check", .HeaderText = "", .Width = 30})
        zo_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "sx_mc", .HeaderText = "字段名称", .ReadOnly = True, _
                            .SortMode = DataGridViewColumnSortMode.NotSortable, .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        zo_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "sx_zd", .Visible = False})
        zo_Grid.AllowUserToAddRows = False
        zo_Grid.AllowUserToDeleteRows = False
        zo_Grid.RowHeadersVisible = False
        zo_Grid.MultiSelect = False
        zo_Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        zo_Grid.Dock = DockStyle.Fill
        butUp.Text = "↑"
        butUp.SetBounds(3, 0, 26, 26)
        butDown.Text = "↓"
        butDown.SetBounds(3, 30, 26, 26)
        Dim oPanel As New Panel With {.Dock = DockStyle.Right, .Width = 30}
        oPanel.Controls.Add(butUp)
        oPanel.Controls.Add(butDown)
        Controls.Add(zo_Grid)
        Controls.Add(oPanel)
    End Sub

    ''' <summary>Lists the field rows in the view's order, none checked.</summary>
    Public Sub z_Load(ByVal oWj1bView As DataView)
        zo_Grid.Rows.Clear()
        For Each oWj1bRowV As DataRowView In oWj1bView
            zo_Grid.Rows.Add(False, oWj1bRowV("sx_mc").ToString.Trim, oWj1bRowV("sx_zd").ToString.Trim)
        Next
    End Sub

    ''' <summary>The same: a library has one field list (wj1b) for all its projects and categories.</summary>
    Public Sub z_Load(ByVal oWj1bView As DataView, ByVal cXmmc As String, ByVal cWjfl As String)
        z_Load(oWj1bView)
    End Sub

    ''' <summary>Checks the fields named and puts them first, in the order given.</summary>
    Public Sub z_CheckSet(ByVal aZdmc() As String)
        If aZdmc Is Nothing Then Return
        Dim nPos As Integer = 0
        For Each cZdmc As String In aZdmc
            For Each oRow As DataGridViewRow In zo_Grid.Rows
                If String.Equals(oRow.Cells("sx_zd").Value, cZdmc.Trim, StringComparison.OrdinalIgnoreCase) Then
                    oRow.Cells("Check").Value = True
                    z_MoveRow(oRow.Index, nPos)
                    nPos += 1
                    Exit For
                End If
            Next
        Next
    End Sub

    Public Sub z_CheckClear()
        For Each oRow As DataGridViewRow In zo_Grid.Rows
            oRow.Cells("Check").Value = False
        Next
    End Sub

    ''' <summary>The checked rows' column names (sx_zd) in the shown order; Nothing if none.</summary>
    Public Function z_CheckedZdmc() As String()
        Return z_Checked("sx_zd")
    End Function

    ''' <summary>The checked rows' shown names (sx_mc) in the shown order, the headings of a report; Nothing if none.</summary>
    Public Function z_GetSxZdmc() As Array
        Return z_Checked("sx_mc")
    End Function

    Private Function z_Checked(ByVal cColumn As String) As String()
        zo_Grid.EndEdit()
        Dim aList As New List(Of String)
        For Each oRow As DataGridViewRow In zo_Grid.Rows
            If CBool(oRow.Cells("Check").Value) Then aList.Add(oRow.Cells(cColumn).Value)
        Next
        If aList.Count = 0 Then Return Nothing
        Return aList.ToArray
    End Function

    Private Sub z_MoveRow(ByVal nFrom As Integer, ByVal nTo As Integer)
        If nFrom = nTo OrElse nTo < 0 OrElse nTo >= zo_Grid.Rows.Count Then Return
        Dim oRow As DataGridViewRow = zo_Grid.Rows(nFrom)
        zo_Grid.Rows.RemoveAt(nFrom)
        zo_Grid.Rows.Insert(nTo, oRow)
    End Sub

    Private Sub z_MoveCurrent(ByVal nStep As Integer)
        If zo_Grid.CurrentRow Is Nothing Then Return
        Dim oRow As DataGridViewRow = zo_Grid.CurrentRow
        z_MoveRow(oRow.Index, oRow.Index + nStep)
        zo_Grid.CurrentCell = oRow.Cells("sx_mc")
    End Sub

    Private Sub zo_Grid_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles zo_Grid.CurrentCellDirtyStateChanged
        If zo_Grid.IsCurrentCellDirty Then zo_Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub butUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUp.Click
        z_MoveCurrent(-1)
    End Sub

    Private Sub butDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDown.Click
        z_MoveCurrent(1)
    End Sub
End Class
