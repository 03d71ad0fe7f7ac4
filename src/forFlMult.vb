' Lets the user pick file categories from a tree (FlTreeMult) loaded from a DataView and a
' comma-separated category list, with an optional note shown above it. Every constructor runs the
' base constructor and InitializeComponent, then z_New2, which sets up the note panel, the tree
' font, the tree contents and the window size. On Shown, an empty tree makes the dialog close with
' DialogResult.No. On disposal, a window size that has changed is saved back through claPriPara.
Imports dllLihe_cj
Imports dllLihe_cj2
Imports dllCommon_cj

Public Class forFlMult
    Inherits for_Mod1      '原为forFlEdit

    Sub New(ByVal oWj2View As DataView, ByVal cWjfl_jh As String)
        MyBase.New()
        InitializeComponent()              '必须放在构造函数的最前面。
        ' Passing an empty note collapses the note panel.
        z_New(oWj2View, cWjfl_jh, "")       '调用专有初始化方法   
    End Sub
    Sub New(ByVal oWj2View As DataView, ByVal cWjfl_jh As String, ByVal cNote As String)
        MyBase.New()
        InitializeComponent()
        z_New(oWj2View, cWjfl_jh, cNote)  '调用专有初始化方法
    End Sub
    Sub New(ByVal oWj2View As DataView, ByVal cWjfl_jh As String, ByVal cNote As String, _
            ByVal nFlag As Integer)
        MyBase.New()
        InitializeComponent()
        ' nFlag goes straight to FlTreeMult.z_New; the other constructors pass 0 through z_New.
        z_New2(oWj2View, cWjfl_jh, cNote, nFlag)

    End Sub

    '==========================================================================================
    '调用格式：z_New(oWj2View,cWjfl_jh,cNote)
    '功能：    专有初始化方法
    '参数：    oWj2View为基本信息记录集；cWjfl_jh为分类集合，形如：0001,0101,0102
    '          必须存在GROUPBH,GROUPMC字段。
    '          cNote为批注
    '==========================================================================================
    Dim zn_Width As Integer = 0                    '窗体的宽度
    ''' <summary>
    ''' Together with zn_Width, this holds the size in effect after setup, which the Disposed
    ''' handler compares against to decide whether to save.
    ''' </summary>
    Dim zn_Height As Integer = 0                   '窗体的高度
    Public Sub z_New(ByVal oWj2View As DataView, ByVal cWjfl_jh As String, ByVal cNote As String)
        z_New2(oWj2View, cWjfl_jh, cNote, 0)
    End Sub
    Private Sub z_New2(ByVal oWj2View As DataView, ByVal cWjfl_jh As String, ByVal cNote As String, ByVal nFlag As Integer)
        ' A note that is Nothing or empty collapses Panel1; any other text is shown in labNote.
        If cNote Is Nothing Then
            SpliForm1.Panel1Collapsed = True
        ElseIf cNote = "" Then
            SpliForm1.Panel1Collapsed = True
        Else
            labNote.Text = cNote
        End If

        Dim aSize As String()             '窗体的尺寸
        Dim mnFontSize As Single
        ' The tree font size has a floor of 10, so a setting of 8 gives 10 and a setting of 12
        ' stays 12.
        If claPubunit.cjFontSize < 10 Then
            mnFontSize = 10
        Else
            mnFontSize = claPubunit.cjFontSize
        End If

        FlTreeMult.Font = New Font(claPubunit.cjFontType, mnFontSize)
        FlTreeMult.z_New(oWj2View, CInt(claPubuni2.nFlExpand), cWjfl_jh, nFlag)

        '窗体大小：
        aSize = claPriPara.z_GetFlMult                           '返回大小
        ' If a stored size is accepted, the window takes it; otherwise the current size becomes
        ' the baseline, so an untouched window is not saved again.
        If claPriPara.z_GetFormSize(aSize, zn_Width, zn_Height) Then                   '设置窗体大小
            Me.Width = zn_Width
            Me.Height = zn_Height
        Else
            zn_Width = Me.Width
            zn_Height = Me.Height
        End If
    End Sub

    Private Sub forFlMult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.SetHelpKeyword(Me, "13")
    End Sub

    Private Sub forFlMult_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' With no categories there is nothing to choose, so the dialog tells the user and closes
        ' with No.
        If FlTreeMult.Nodes.Count = 0 Then                    '判断分类数量
            Dim Info As String = "当前项目没有设置‘文件分类’，故没有选择项。" & vbCrLf _
            & "注：在‘信息库向导’中可设置文件分类。"
            MessageBox.Show(Info, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = System.Windows.Forms.DialogResult.No
            Me.Close()                               '关闭
        Else
            ' Clears any node selected while the tree was loading.
            FlTreeMult.SelectedNode = Nothing
        End If
    End Sub

    Private Sub forFlMult_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing here raises Disposed, where the size is saved.
        Me.Dispose()                 '销毁
    End Sub
    Private Sub forFlMult_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The size is written only when it differs from the baseline.
        If zn_Width <> Me.Width OrElse zn_Height <> Me.Height Then
            Dim aSize(1) As String                    '窗体的尺寸
            aSize(0) = Me.Width.ToString()            '宽度
            aSize(1) = Me.Height.ToString()           '高度
            claPriPara.z_PutFlMult(aSize)             '寄存宽度、高度
        End If
    End Sub
    Private Sub forFlMult_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        System.Windows.Forms.Help.ShowHelp(Me, "SlwlHelp.chm", HelpNavigator.TopicId, "13")
    End Sub
    Private Sub forFlMult_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        Me.z_close(1)                '关闭，确定
    End Sub
End Class
