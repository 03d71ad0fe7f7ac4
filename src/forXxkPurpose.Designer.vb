<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forXxkPurpose
    Inherits dllLihe_cj2.for_Mod1

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.CjLabel1 = New dllLihe_cj.cjLabel
        Me.CjPanel1 = New dllLihe_cj.cjPanel
        Me.radNormal = New dllLihe_cj.cjRadioButton
        Me.radTiku = New dllLihe_cj.cjRadioButton
        Me.CjEditBox1 = New dllLihe_cj.cjEditBox
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.CjPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm.Panel1
        '
        Me.SpliForm.Panel1.Controls.Add(Me.CjEditBox1)
        Me.SpliForm.Panel1.Controls.Add(Me.CjPanel1)
        Me.SpliForm.Panel1.Controls.Add(Me.CjLabel1)
        Me.SpliForm.Size = New System.Drawing.Size(434, 284)
        Me.SpliForm.SplitterDistance = 234
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(434, 46)
        Me.SpliBottom.SplitterDistance = 252
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel1.Location = New System.Drawing.Point(13, 23)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(65, 12)
        Me.CjLabel1.TabIndex = 0
        Me.CjLabel1.Text = "信息库用途"
        '
        'CjPanel1
        '
        Me.CjPanel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CjPanel1.Controls.Add(Me.radNormal)
        Me.CjPanel1.Controls.Add(Me.radTiku)
        Me.CjPanel1.Location = New System.Drawing.Point(84, 18)
        Me.CjPanel1.Name = "CjPanel1"
        Me.CjPanel1.Size = New System.Drawing.Size(172, 25)
        Me.CjPanel1.TabIndex = 1
        '
        'radNormal
        '
        Me.radNormal.AutoSize = True
        Me.radNormal.Location = New System.Drawing.Point(60, 2)
        Me.radNormal.Name = "radNormal"
        Me.radNormal.Size = New System.Drawing.Size(59, 16)
        Me.radNormal.TabIndex = 1
        Me.radNormal.TabStop = True
        Me.radNormal.Text = "非题库"
        Me.radNormal.UseVisualStyleBackColor = True
        '
        'radTiku
        '
        Me.radTiku.AutoSize = True
        Me.radTiku.Checked = True
        Me.radTiku.Location = New System.Drawing.Point(4, 2)
        Me.radTiku.Name = "radTiku"
        Me.radTiku.Size = New System.Drawing.Size(47, 16)
        Me.radTiku.TabIndex = 0
        Me.radTiku.TabStop = True
        Me.radTiku.Text = "题库"
        Me.radTiku.UseVisualStyleBackColor = True
        '
        'CjEditBox1
        '
        Me.CjEditBox1.DetectUrls = False
        Me.CjEditBox1.Location = New System.Drawing.Point(15, 64)
        Me.CjEditBox1.Name = "CjEditBox1"
        Me.CjEditBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.CjEditBox1.ShowSelectionMargin = True
        Me.CjEditBox1.Size = New System.Drawing.Size(404, 157)
        Me.CjEditBox1.TabIndex = 2
        Me.CjEditBox1.Text = "说明：" & Global.Microsoft.VisualBasic.ChrW(10) & "    在""信息库用途""栏中，选中""题库""时，该信息库专" & _
            "用于管理题库，在本软件中针对""题库""的操作增添了许多特定功能，如：录" & _
            "入考试卷文件、重复试题检查、组卷操作等。" & Global.Microsoft.VisualBasic.ChrW(10) & "    如果你要新建的信息库不是专用于管理题库，" & _
            "而是管理其它教学资源时（如：教案、讲义、多媒体演示等），应选择""非题库""。" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "    注：在此选中""信息库用途" & _
            """后，就不能再变更了。" & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'forXxkPurpose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(434, 284)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forXxkPurpose"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "新建信息库 -- 信息库用途"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel1.PerformLayout()
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.CjPanel1.ResumeLayout(False)
        Me.CjPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CjLabel1 As dllLihe_cj.cjLabel
    Friend WithEvents CjPanel1 As dllLihe_cj.cjPanel
    Friend WithEvents radNormal As dllLihe_cj.cjRadioButton
    Friend WithEvents radTiku As dllLihe_cj.cjRadioButton
    Friend WithEvents CjEditBox1 As dllLihe_cj.cjEditBox
End Class
