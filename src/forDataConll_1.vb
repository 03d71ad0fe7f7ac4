' Collects a data set name and folder and checks the folder. When editing, it can also move the
' current data set folder to a new location. On confirm, it rejects an empty name or folder,
' rejects any folder under Program Files, and checks write access. It then closes the shared
' zo_JLConnObj. If the path changed and the old folder still exists, it either keeps the data set
' already at the target or moves the old folder there. The confirm button stays disabled while
' this runs and is re-enabled on every exit path.
Imports System.IO
Imports System.Windows.Forms
Imports System.Data.SqlServerCe

Imports dllLihe_cj
Imports dllLihe_cj.Enums
Imports dllLihe_cj.modGlobal

Imports dllLihe_cj2
Imports dllLihe_cj2.modUIFace
Imports dllCommon_cj


Public Class forDataConll_1   '编辑 or 新建 数据集
    Inherits for_Mod1

#Region "1. 窗体及模块变量定义"
    ''' <summary>
    ''' Values other than 1 or 2 leave the window title unchanged, and only 1 triggers the
    ''' path-change logic.
    ''' </summary>
    Public AppType As Integer   '1 编辑当前数据集; 2 新建数据集
    ''' <summary>
    ''' Holds the folder passed to the constructor, so the confirm handler can tell whether the user
    ''' chose a different folder.
    ''' </summary>
    Public DtConllPath As String = ""   '数据集路径
#End Region

#Region "2. 窗体—— for_Mod1 代码"
    ''' <summary>
    ''' Fills the title, name box and folder box, and keeps the starting folder in DtConllPath for
    ''' later comparison.
    ''' </summary>
    Sub New(ByVal nAppType As Integer, ByVal cName As String, ByVal cDirectory As String)
        Call InitializeComponent()

        Select Case nAppType
            Case 1 : Text = "编辑当前数据集"
            Case 2 : Text = "新建数据集"
        End Select
        AppType = nAppType

        CjTextBox1.Text = cName
        CjFolderBrowser1.texDirectory.Text = cDirectory
        DtConllPath = cDirectory
    End Sub

    Private Sub forDataConll_1_HelpButtonClicked(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Help.ShowHelp(Me, "SlwlHelp.chm", HelpNavigator.TopicId, "43")
    End Sub

    Private Sub forDataConll_1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.SetHelpKeyword(Me, "43")
    End Sub
#End Region

#Region "3. dllLihe_cj2.for_Mod1 代码"
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        ' Every early return below turns the button back on, so the user can correct the input and
        ' try again.
        butConfirm.Enabled = False

        Dim strPF, cDirectory, cDtConllName As String
        cDirectory = CjFolderBrowser1.texDirectory.Text.Trim
        cDtConllName = CjTextBox1.Text.Trim
        If cDtConllName = "" OrElse cDirectory.Length = 0 Then
            MessageBox.Show("‘数据集名称’或‘数据集路径’不能为空值！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            butConfirm.Enabled = True
            Return
        End If

        strPF = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles)
        ' A case-insensitive prefix test: any subfolder of Program Files is refused; where the
        ' system has no such folder (an empty value, as under Mono) nothing is refused.
        If strPF <> "" AndAlso cDirectory.StartsWith(strPF, StringComparison.CurrentCultureIgnoreCase) Then
            MessageBox.Show("不能以系统默认的安装程序路径或其子目录作为‘数据集路径’！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            butConfirm.Enabled = True
            Return
        End If

        ' Stops here when DirWriteOk reports the chosen folder as unusable.
        If Not namEnvironment.DirWriteOk(cDirectory, True) Then
            butConfirm.Enabled = True
            Exit Sub
        End If

        ' Runs for both modes once the checks pass, before any detach or move.
        If Not zo_JLConnObj Is Nothing Then
            zo_JLConnObj.Close() : zo_JLConnObj = Nothing
        End If
        ' Plain string comparison, so "D:\Data" against "d:\data" counts as a changed path and
        ' enters this block.
        If AppType = 1 AndAlso (cDirectory <> DtConllPath And IO.Directory.Exists(DtConllPath)) Then
            Dim cOperation As String = ""
            ' When the target already holds a data set, only the stored path changes and the old
            ' folder is left where it is.
            If DTConllExist(cDirectory) Then '变更路径后的目标位置中已有数据集
                If MessageBox.Show("在新的数据集路径中已有数据集，本操作只变更路径（即：保留原数据集）。", _
                                    "提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK Then
                    butConfirm.Enabled = True
                    Exit Sub
                End If
            Else
                If MessageBox.Show("本操作是移动文件夹，目标文件夹中的同名文件将被覆盖：" + vbCrLf + _
                                   "原文件夹：   " + DtConllPath + vbCrLf + _
                                   "目标文件夹： " + cDirectory, "提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK Then
                    butConfirm.Enabled = True
                    Exit Sub
                Else
                    cOperation = "MoveFolder"
                End If
            End If
            ' Detaches only when the folder being moved is the one shaDataConllPath currently
            ' points to.
            If AppType = 1 AndAlso DtConllPath = shaDataConllPath Then claDatumBusi.DetachSjj() '(当前数据集路径) 分离当前数据集

            If cOperation = "MoveFolder" Then
                ' The source must be writable as well, since moving removes it.
                If Not namEnvironment.DirWriteOk(DtConllPath, True) Then
                    butConfirm.Enabled = True
                    Exit Sub
                End If
                Try
                    ' The final True makes same-named files in the target be overwritten, as the
                    ' prompt above warns.
                    My.Computer.FileSystem.MoveDirectory(DtConllPath, cDirectory, True)
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString + vbCrLf + vbCrLf + ex.GetType.ToString, "移动文件夹操作有误：", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If IO.Directory.Exists(cDirectory) Then
                        ' After a failed move, a target folder that exists is renamed back to the
                        ' original path.
                        FileSysOperation(cDirectory, DtConllPath, DatumOperDetail.DirRename, False)
                    End If
                    butConfirm.Enabled = True
                    Exit Sub
                End Try
            End If
        End If

        butConfirm.Enabled = True
        ' Reached on success in both modes, after any move has finished.
        z_close(1)
    End Sub

#End Region

End Class '(类)数据集设置
