''' <summary>
''' Shows the text passed to the constructor and asks the user to pick one of four radio options.
''' Closing is refused until an option is checked, so callers can read the choice afterwards through
''' z_GetSeleVal.
''' </summary>
Public Class forFilesOu3

    Public Sub New(ByVal cRqsj As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.CjTextBox1.Text = cRqsj

    End Sub

    Private Sub forFilesOu3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '出口内容(检查)
        Dim iResult As Integer
        ' Every close request is cancelled while the selection code is 0, which keeps the dialog
        ' open until a choice exists.
        iResult = z_GetSeleVal()
        If iResult = 0 Then
            MessageBox.Show("没有选择操作项！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub forFilesOu3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Buttons are tested in order 1 to 4, and the first checked one decides the code.
    ''' </summary>
    Public Function z_GetSeleVal() As Integer
        If Me.CjRadioButton1.Checked = True Then
            z_GetSeleVal = 1 '忽略
        ElseIf Me.CjRadioButton2.Checked = True Then
            z_GetSeleVal = 2 '替换
        ElseIf Me.CjRadioButton3.Checked = True Then
            z_GetSeleVal = 3 '新建
        ElseIf Me.CjRadioButton4.Checked = True Then
            z_GetSeleVal = 4 '终止
        Else
            z_GetSeleVal = 0
        End If
    End Function
End Class
