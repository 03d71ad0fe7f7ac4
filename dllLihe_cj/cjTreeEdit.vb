''' <summary>
''' The category tree of a project: one node per wj2 row in flsx order, named "Fl" and the code.
''' </summary>
Public Class cjTreeEdit
    Inherits TreeView

    Public Const conNodePre As String = "Fl"

    ''' <summary>
    ''' Fills the tree from the category rows: the root (wjfl "") first, every other code under the
    ''' node of its longest existing parent code (a code grows two characters a level). nExpand is
    ''' the number of levels shown open, 0 for all.
    ''' </summary>
    Public Sub z_New(ByVal oWj2View As DataView, ByVal nExpand As Integer, ByVal nFlag As Integer)
        BeginUpdate()
        Nodes.Clear()
        Dim oSorted As New DataView(oWj2View.Table, oWj2View.RowFilter, "flsx", oWj2View.RowStateFilter)
        For Each oWj2RowV As DataRowView In oSorted
            Dim cWjfl As String = oWj2RowV("wjfl").ToString.Trim
            ' One node a code: a row that forFlEdit marked deleted (its wjfl cleared) shows none.
            If Nodes.Find(conNodePre & cWjfl, True).Length > 0 Then Continue For
            Dim oParents As TreeNodeCollection = Nodes
            For nLen As Integer = ((cWjfl.Length - 1) \ 2) * 2 To 0 Step -2
                If cWjfl.Length = 0 Then Exit For
                Dim aFound() As TreeNode = Nodes.Find(conNodePre & cWjfl.Substring(0, nLen), True)
                If aFound.Length > 0 Then oParents = aFound(0).Nodes : Exit For
            Next
            oParents.Add(conNodePre & cWjfl, oWj2RowV("flsm").ToString.Trim)
        Next
        If nExpand <= 0 Then
            ExpandAll()
        Else
            For Each oNode As TreeNode In Nodes
                z_Expand(oNode, nExpand)
            Next
        End If
        EndUpdate()
    End Sub

    Private Sub z_Expand(ByVal oNode As TreeNode, ByVal nLevels As Integer)
        If nLevels <= 0 Then Return
        oNode.Expand()
        For Each oChild As TreeNode In oNode.Nodes
            z_Expand(oChild, nLevels - 1)
        Next
    End Sub
End Class

''' <summary>
''' The category tree with check boxes; a caller reads the checked nodes.
''' </summary>
Public Class cjTreeMult
    Inherits cjTreeEdit

    Public Sub New()
        CheckBoxes = True
    End Sub

    ''' <summary>
    ''' The same tree, with the codes of the comma list cWjfl_jh checked.
    ''' </summary>
    Public Overloads Sub z_New(ByVal oWj2View As DataView, ByVal nExpand As Integer, ByVal cWjfl_jh As String, ByVal nFlag As Integer)
        z_New(oWj2View, nExpand, nFlag)
        Dim aWjfl() As String = dllCommon_cj.namArrays.StrToArr(cWjfl_jh, False)
        If aWjfl Is Nothing Then Return
        For Each cWjfl As String In aWjfl
            Dim aFound() As TreeNode = Nodes.Find(conNodePre & cWjfl.Trim, True)
            If aFound.Length > 0 Then aFound(0).Checked = True
        Next
    End Sub
End Class
