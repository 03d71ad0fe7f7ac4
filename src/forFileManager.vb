''' <summary>
''' The file manager (MDI child) of the open library: its projects, the current project's category
''' tree, and the records of the current category in CjWj1Grid1.
''' </summary>
Public Class forFileManager
    Inherits Form

    ''' <summary>
    ''' The library's wj8 row, set by z_OpenXxk; every read of this form passes it to claDatumBusi,
    ''' whose DaType_n value picks the local file or the server.
    ''' </summary>
    Public Wj8RowV As DataRowView
    Public wj5RowV As DataRowView
    Public wj1bView As DataView
    ''' <summary>
    ''' The current category code; "" stands for the root, which shows every record outside the
    ''' wastebasket category 'zzzzzz'. z_LoadXm keeps it only if the new project's tree has that
    ''' code.
    ''' </summary>
    Public zc_Wjfl As String = ""
    Public wj1View As DataView
    Public wj2View As DataView

    ''' <summary>
    ''' The projects in the same order as comXm's items, because z_LoadXm indexes this view by
    ''' comXm.SelectedIndex; both are filled together in z_OpenXxk.
    ''' </summary>
    Private zo_Wj5View As DataView
    Private WithEvents ToolStrip1 As New ToolStrip
    Private WithEvents comXm As New ToolStripComboBox
    Private WithEvents butDelete As New ToolStripButton("删除")
    Private WithEvents butFlEdit As New ToolStripButton("文件分类设置")
    Private WithEvents butFilesOu2 As New ToolStripButton("Excel报表样板")
    Private SpliMain As New SplitContainer
    Public WithEvents FlTreeView As New cjTreeEdit
    Public WithEvents CjWj1Grid1 As New cjGridView

    Public Sub New()
        Size = New Size(900, 560)
        comXm.DropDownStyle = ComboBoxStyle.DropDownList
        comXm.AutoSize = False
        comXm.Width = 160
        ToolStrip1.Items.AddRange(New ToolStripItem() {New ToolStripLabel(claPubuni2.cMc_Xm), comXm, New ToolStripSeparator, _
                                                       butDelete, butFlEdit, butFilesOu2})
        FlTreeView.Dock = DockStyle.Fill
        FlTreeView.HideSelection = False
        CjWj1Grid1.Dock = DockStyle.Fill
        CjWj1Grid1.ReadOnly = True
        CjWj1Grid1.AllowUserToAddRows = False
        CjWj1Grid1.AllowUserToDeleteRows = False
        CjWj1Grid1.MultiSelect = True
        CjWj1Grid1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        SpliMain.Dock = DockStyle.Fill
        SpliMain.Panel1.Controls.Add(FlTreeView)
        SpliMain.Panel2.Controls.Add(CjWj1Grid1)
        Controls.Add(SpliMain)
        Controls.Add(ToolStrip1)
        SpliMain.SplitterDistance = 200
    End Sub

    ''' <summary>Opens the library xxkbh on its first project.</summary>
    Public Sub z_OpenXxk(ByVal nXxkbh As Integer)
        ' GetWj8RowV gives Nothing for a number not in shaWJ8_v, and the next line would then
        ' fail, so the number must belong to the open data set.
        Wj8RowV = claDatumBusi.GetWj8RowV(shaWJ8_v, nXxkbh)
        Text = Wj8RowV("xxkmc").ToString.Trim
        wj1bView = New DataView(claDatumBusi.GetXxkTable(Wj8RowV, "wj1b", "Select * From wj1b Order By sx_xh"))
        ' An empty exclusion list leaves every project in the list.
        zo_Wj5View = claDatumBusi.GetWj5View(Wj8RowV, "")
        comXm.Items.Clear()
        For Each oWj5RowV As DataRowView In zo_Wj5View
            comXm.Items.Add(oWj5RowV("xmmc").ToString.Trim)
        Next
        CjWj1Grid1.FrashGridView(wj1bView)
        If comXm.Items.Count > 0 Then
            ' Setting SelectedIndex to the value it already holds raises no SelectedIndexChanged,
            ' so that case calls z_LoadXm directly; either way the first project gets loaded. With
            ' no projects nothing is loaded.
            If comXm.SelectedIndex = 0 Then z_LoadXm() Else comXm.SelectedIndex = 0
        End If
    End Sub

    Private Sub comXm_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comXm.SelectedIndexChanged
        z_LoadXm()
    End Sub

    ''' <summary>Reads the current project's categories and records again.</summary>
    Public Sub z_LoadXm()
        ' Needs a chosen project: an index of -1 would fail here.
        wj5RowV = zo_Wj5View(comXm.SelectedIndex)
        Dim cBmc As String = wj5RowV("bmc").ToString.Trim
        ' The library's shared category menu learns the current project here, and z_FrashData
        ' gives it the current category.
        Dim oStrip As claXmFlCMStrip = modXxkCMStripAcce.GetXmFlCMStrip(CInt(Wj8RowV("xxkbh")))
        oStrip.zc_bmc = cBmc
        oStrip.zc_xmmc = wj5RowV("xmmc").ToString.Trim
        wj2View = New DataView(claDatumBusi.GetXxkTable(Wj8RowV, "wj2", "Select * From wj2 Where bmc = @p0", cBmc))
        ' Filling the tree may select a node of its own, so the current category is kept aside.
        Dim cWjfl As String = zc_Wjfl
        FlTreeView.z_New(wj2View, claPubuni2.nFlExpand, 0)
        ' Each project keeps its records in its own table, named wj1_ plus the project code.
        wj1View = New DataView(claDatumBusi.GetXxkTable(Wj8RowV, "wj1_" & cBmc, "Select * From wj1_" & cBmc))
        ' For example, with zc_Wjfl "0102" the search looks at every level for the node named
        ' conNodePre & "0102"; in a project without that category the root "" is used and no node
        ' is selected.
        Dim aFound() As TreeNode = FlTreeView.Nodes.Find(cjTreeEdit.conNodePre & cWjfl, True)
        zc_Wjfl = If(aFound.Length > 0, cWjfl, "")
        ' If this selection raises AfterSelect the records are shown at once; the call below still
        ' shows them when no node is selected.
        FlTreeView.SelectedNode = If(aFound.Length > 0, aFound(0), Nothing)
        z_FrashData()
    End Sub

    Private Sub FlTreeView_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles FlTreeView.AfterSelect
        ' Node names are conNodePre followed by the category code, so cutting the prefix leaves
        ' the code.
        zc_Wjfl = e.Node.Name.Substring(cjTreeEdit.conNodePre.Length)
        z_FrashData()
    End Sub

    ''' <summary>
    ''' Shows the records of the current category: one category's own records, or for the root
    ''' ("") all but those in the wastebasket.
    ''' </summary>
    Private Sub z_FrashData()
        ' Nothing until a project has been loaded.
        If wj1View Is Nothing Then Return
        modXxkCMStripAcce.GetXmFlCMStrip(CInt(Wj8RowV("xxkbh"))).zc_wjfl = zc_Wjfl
        ' Quotes in the code are doubled so it stays one literal in the filter; the root shows all
        ' categories except 'zzzzzz'.
        CjWj1Grid1.FrashData(wj1View, If(zc_Wjfl = "", "wjfl <> 'zzzzzz'", "wjfl = '" & zc_Wjfl.Replace("'", "''") & "'"))
    End Sub

    ''' <summary>A view over a new table that holds only the selected records.</summary>
    Public Function GetSeleDtView() As DataView
        If wj1View Is Nothing Then Return Nothing
        ' Clone copies only the columns, and ImportRow copies each selected row, so the returned
        ' view is detached from wj1View; with no selection it is empty.
        Dim oTable As DataTable = wj1View.Table.Clone()
        For Each oGridRow As DataGridViewRow In CjWj1Grid1.SelectedRows
            oTable.ImportRow(CType(oGridRow.DataBoundItem, DataRowView).Row)
        Next
        Return New DataView(oTable)
    End Function

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDelete.Click
        Dim oForDelete As New forDeleteFile(Me)
        oForDelete.ShowDialog(Me)
    End Sub

    Private Sub butFlEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFlEdit.Click
        Dim nXxkbh As Integer = CInt(Wj8RowV("xxkbh"))
        Dim oForFlEdit As New forFlEdit(nXxkbh, claPubuni2.cMc_Fl & "－" & wj5RowV("xmmc").ToString.Trim, wj5RowV("bmc").ToString.Trim, _
                                        wj2View, modXxkCMStripAcce.GetXxkQx(nXxkbh), CInt(wj5RowV("XmQx_i")))
        ' On OK the project is read again so the tree and the records show the changed categories.
        If oForFlEdit.ShowDialog(Me) = DialogResult.OK Then z_LoadXm()
    End Sub

    Private Sub butFilesOu2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFilesOu2.Click
        Dim cBmc As String = wj5RowV("bmc").ToString.Trim
        ' The current project's templates in ybbh order; output goes to OutPut\Yb_ plus the
        ' library number, under the folder OpenSjj prepares.
        Dim oWj1dView As New DataView(claDatumBusi.GetXxkTable(Wj8RowV, "wj1d", "Select * From wj1d Where bmc = @p0 Order By ybbh", cBmc))
        Dim oForFilesOu2 As New forFilesOu2(Me, oWj1dView, 0, shaDataConllPath & "\OutPut\Yb_" & Wj8RowV("xxkbh").ToString, Nothing)
        oForFilesOu2.ShowDialog(Me)
    End Sub
End Class
