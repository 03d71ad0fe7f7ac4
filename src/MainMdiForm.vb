Imports dllLihe_cj.Enums

''' <summary>
''' The main window (MDI): the data set, its libraries, and help.
''' </summary>
Public Class MainMdiForm
    Inherits Form

    Private WithEvents MenuStrip1 As New MenuStrip
    Private menuSjj As New ToolStripMenuItem("数据集(&D)")
    Private WithEvents menuSjjEdit As New ToolStripMenuItem("编辑当前数据集")
    Private WithEvents menuSjjNew As New ToolStripMenuItem("新建数据集")
    Private WithEvents menuPack As New ToolStripMenuItem("清理信息库")
    Private WithEvents menuExit As New ToolStripMenuItem("退出")
    Private menuXxk As New ToolStripMenuItem("信息库(&K)")
    Private WithEvents menuXxkNew As New ToolStripMenuItem("新建信息库")
    Private menuHelp As New ToolStripMenuItem("帮助(&H)")
    Private WithEvents menuRegister As New ToolStripMenuItem("注册")
    Private WithEvents menuUpdate As New ToolStripMenuItem("检查更新")

    ''' <summary>
    ''' The window opens maximized as an MDI container, and the library managers open inside it.
    ''' </summary>
    Public Sub New()
        IsMdiContainer = True
        WindowState = FormWindowState.Maximized
        Size = New Size(1000, 700)
        menuSjj.DropDownItems.AddRange(New ToolStripItem() {menuSjjEdit, menuSjjNew, New ToolStripSeparator, menuPack, _
                                                            New ToolStripSeparator, menuExit})
        ' The fixed entries, New and its separator, take indexes 0 and 1; z_ShowXxkNew keeps them
        ' and appends the libraries after them.
        menuXxk.DropDownItems.AddRange(New ToolStripItem() {menuXxkNew, New ToolStripSeparator})
        menuHelp.DropDownItems.AddRange(New ToolStripItem() {menuRegister, menuUpdate})
        MenuStrip1.Items.AddRange(New ToolStripItem() {menuSjj, menuXxk, menuHelp})
        MainMenuStrip = MenuStrip1
        Controls.Add(MenuStrip1)
        ' Fills the title and the library list from the data set already open, if any.
        z_ShowXxkNew()
    End Sub

    ''' <summary>
    ''' Rebuilds the menu's list of libraries from wj8 (shaWJ8_v) and the window's title.
    ''' </summary>
    Public Sub z_ShowXxkNew()
        Text = "StudentMana － " & My.Settings.DataConllName & "（" & shaDataConllPath & "）"
        ' Removes each library item from index 2 on, so repeated calls rebuild the list without
        ' duplicates.
        While menuXxk.DropDownItems.Count > 2
            menuXxk.DropDownItems.RemoveAt(2)
        End While
        ' With no library view loaded, only the title and the fixed entries are shown.
        If shaWJ8_v Is Nothing Then Return
        For Each oWj8RowV As DataRowView In shaWJ8_v
            ' Only purpose Tiku shows 题库; every other purpose, AddFlPage for one, shows 非题库.
            Dim cPurpose As String = If(CInt(oWj8RowV("XxkPurpose_i")) = XxkPurpose.Tiku, "题库", "非题库")
            Dim oItem As New ToolStripMenuItem(oWj8RowV("xxkmc").ToString.Trim & "（" & cPurpose & "）")
            ' The library number rides in Tag, for menuXxkOpen_Click to pass to z_OpenXxk.
            oItem.Tag = CInt(oWj8RowV("xxkbh"))
            AddHandler oItem.Click, AddressOf menuXxkOpen_Click
            menuXxk.DropDownItems.Add(oItem)
        Next
    End Sub

    Private Sub menuXxkOpen_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' My.Forms hands back one default instance, so picking another library reuses the same
        ' manager window while it stays open.
        Dim oFileManager As forFileManager = My.Forms.forFileManager
        oFileManager.MdiParent = Me
        oFileManager.z_OpenXxk(CInt(CType(sender, ToolStripMenuItem).Tag))
        oFileManager.Show()
        oFileManager.Activate()
    End Sub

    Private Sub menuXxkNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuXxkNew.Click
        Dim oForPurpose As New forXxkPurpose
        oForPurpose.ShowDialog(Me)
        ' The library is made as Tiku when radTiku is checked after the dialog closes, and as
        ' Normal otherwise; the menu is then rebuilt to list it.
        claDatumBusi.NewXxk(If(oForPurpose.radTiku.Checked, XxkPurpose.Tiku, XxkPurpose.Normal))
        z_ShowXxkNew()
    End Sub

    Private Sub menuSjjEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSjjEdit.Click
        ' Passes 1 with the open data set's name and folder; the New entry passes 2, a default
        ' name and no folder.
        z_SjjDialog(New forDataConll_1(1, My.Settings.DataConllName, shaDataConllPath))
    End Sub

    Private Sub menuSjjNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSjjNew.Click
        z_SjjDialog(New forDataConll_1(2, "数据集2", ""))
    End Sub

    ''' <summary>
    ''' Shows the data set dialog; on OK keeps the name and folder in the settings, opens the data
    ''' set from its folder (made from the schema where the folder holds none) and rebuilds the window.
    ''' </summary>
    Private Sub z_SjjDialog(ByVal oForm As forDataConll_1)
        If oForm.ShowDialog(Me) <> DialogResult.OK Then Return
        ' Every library manager closes before the data set is switched, so none keeps showing the
        ' old one.
        For Each oChild As Form In MdiChildren
            If TypeOf oChild Is forFileManager Then oChild.Close()
        Next
        ' Kept before opening, to check afterwards whether the old folder still exists.
        Dim cOldPath As String = shaDataConllPath
        Dim cDirectory As String = oForm.CjFolderBrowser1.texDirectory.Text.Trim
        claDatumBusi.OpenSjj(cDirectory)
        ' A vanished old folder means it moved: an old folder C:\A, a library path C:\A\K1 and a
        ' new folder D:\B give D:\B\K1.
        If Not IO.Directory.Exists(cOldPath) Then
            ' The dialog moved the folder: the libraries in it moved along.
            For Each oWj8RowV As DataRowView In shaWJ8_v
                Dim cXxklj As String = oWj8RowV("xxklj").ToString.Trim
                ' The backslash keeps a sibling such as C:\AB from matching the old folder C:\A.
                If cXxklj.StartsWith(cOldPath & "\") Then
                    claDatumBusi.ChangeJl("Update wj8 Set xxklj = @p0 Where xxkbh = @p1", cDirectory & cXxklj.Substring(cOldPath.Length), oWj8RowV("xxkbh"))
                End If
            Next
            ' Reloads wj8, so shaWJ8_v holds the rewritten paths.
            shaWJ8_v = claDatumBusi.GetJlView("wj8", "Select * From wj8 Order By xxkbh")
        End If
        ' The name and folder are stored only after OK, so a cancelled dialog leaves the settings
        ' as they were.
        My.Settings.DataConllName = oForm.CjTextBox1.Text.Trim
        My.Settings.DataConllPath = cDirectory
        My.Settings.Save()
        z_ShowXxkNew()
    End Sub

    Private Sub menuPack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuPack.Click
        Dim oForPack As New forPackTable
        oForPack.ShowDialog(Me)
    End Sub

    Private Sub menuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuExit.Click
        Close()
    End Sub

    Private Sub menuRegister_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuRegister.Click
        Dim oForRegister As New forRegister
        oForRegister.ShowDialog(Me)
    End Sub

    Private Sub menuUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuUpdate.Click
        Dim oForUpdate As New forCheckUpdate
        oForUpdate.ShowDialog(Me)
    End Sub
End Class
