<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forFilesOu3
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
        Me.CjLabel1 = New dllLihe_cj.cjLabel
        Me.CjTextBox1 = New dllLihe_cj.cjTextBox
        Me.CjLabel2 = New dllLihe_cj.cjLabel
        Me.CjPanel1 = New dllLihe_cj.cjPanel
        Me.CjRadioButton1 = New dllLihe_cj.cjRadioButton
        Me.CjRadioButton2 = New dllLihe_cj.cjRadioButton
        Me.CjRadioButton3 = New dllLihe_cj.cjRadioButton
        Me.CjRadioButton4 = New dllLihe_cj.cjRadioButton
        Me.CjCheckBox1 = New dllLihe_cj.cjCheckBox
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.CjPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.Panel1.Controls.Add(Me.CjCheckBox1)
        Me.SpliForm.Panel1.Controls.Add(Me.CjPanel1)
        Me.SpliForm.Panel1.Controls.Add(Me.CjLabel2)
        Me.SpliForm.Panel1.Controls.Add(Me.CjTextBox1)
        Me.SpliForm.Panel1.Controls.Add(Me.CjLabel1)
        Me.SpliForm.Size = New System.Drawing.Size(332, 283)
        Me.SpliForm.SplitterDistance = 233
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(332, 46)
        Me.SpliBottom.SplitterDistance = 150
        '
        'butCancel
        '
        Me.butCancel.Text = "关闭"
        '
        'butConfirm
        '
        Me.butConfirm.Location = New System.Drawing.Point(-25, 11)
        Me.butConfirm.Visible = False
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkRed
        Me.CjLabel1.Location = New System.Drawing.Point(12, 51)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(293, 12)
        Me.CjLabel1.TabIndex = 0
        Me.CjLabel1.Text = "发现相同记录（即，记录标识相同），选择操作方式："
        '
        'CjTextBox1
        '
        Me.CjTextBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CjTextBox1.Location = New System.Drawing.Point(96, 16)
        Me.CjTextBox1.Name = "CjTextBox1"
        Me.CjTextBox1.ReadOnly = True
        Me.CjTextBox1.Size = New System.Drawing.Size(200, 21)
        Me.CjTextBox1.TabIndex = 1
        '
        'CjLabel2
        '
        Me.CjLabel2.AutoSize = True
        Me.CjLabel2.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel2.Location = New System.Drawing.Point(13, 21)
        Me.CjLabel2.Name = "CjLabel2"
        Me.CjLabel2.Size = New System.Drawing.Size(77, 12)
        Me.CjLabel2.TabIndex = 2
        Me.CjLabel2.Text = "新增记录标识"
        '
        'CjPanel1
        '
        Me.CjPanel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CjPanel1.Controls.Add(Me.CjRadioButton4)
        Me.CjPanel1.Controls.Add(Me.CjRadioButton3)
        Me.CjPanel1.Controls.Add(Me.CjRadioButton2)
        Me.CjPanel1.Controls.Add(Me.CjRadioButton1)
        Me.CjPanel1.Location = New System.Drawing.Point(14, 75)
        Me.CjPanel1.Name = "CjPanel1"
        Me.CjPanel1.Size = New System.Drawing.Size(306, 110)
        Me.CjPanel1.TabIndex = 3
        '
        'CjRadioButton1
        '
        Me.CjRadioButton1.AutoSize = True
        Me.CjRadioButton1.Location = New System.Drawing.Point(9, 8)
        Me.CjRadioButton1.Name = "CjRadioButton1"
        Me.CjRadioButton1.Size = New System.Drawing.Size(179, 16)
        Me.CjRadioButton1.TabIndex = 0
        Me.CjRadioButton1.TabStop = True
        Me.CjRadioButton1.Text = "忽略（取消本记录添加操作）"
        Me.CjRadioButton1.UseVisualStyleBackColor = True
        '
        'CjRadioButton2
        '
        Me.CjRadioButton2.AutoSize = True
        Me.CjRadioButton2.Location = New System.Drawing.Point(9, 30)
        Me.CjRadioButton2.Name = "CjRadioButton2"
        Me.CjRadioButton2.Size = New System.Drawing.Size(191, 16)
        Me.CjRadioButton2.TabIndex = 1
        Me.CjRadioButton2.TabStop = True
        Me.CjRadioButton2.Text = "覆盖（替换原信息库内的记录）"
        Me.CjRadioButton2.UseVisualStyleBackColor = True
        '
        'CjRadioButton3
        '
        Me.CjRadioButton3.AutoSize = True
        Me.CjRadioButton3.Location = New System.Drawing.Point(9, 52)
        Me.CjRadioButton3.Name = "CjRadioButton3"
        Me.CjRadioButton3.Size = New System.Drawing.Size(131, 16)
        Me.CjRadioButton3.TabIndex = 2
        Me.CjRadioButton3.TabStop = True
        Me.CjRadioButton3.Text = "新建（添加新纪录）"
        Me.CjRadioButton3.UseVisualStyleBackColor = True
        '
        'CjRadioButton4
        '
        Me.CjRadioButton4.AutoSize = True
        Me.CjRadioButton4.Location = New System.Drawing.Point(9, 80)
        Me.CjRadioButton4.Name = "CjRadioButton4"
        Me.CjRadioButton4.Size = New System.Drawing.Size(71, 16)
        Me.CjRadioButton4.TabIndex = 3
        Me.CjRadioButton4.TabStop = True
        Me.CjRadioButton4.Text = "终止操作"
        Me.CjRadioButton4.UseVisualStyleBackColor = True
        '
        'CjCheckBox1
        '
        Me.CjCheckBox1.AutoSize = True
        Me.CjCheckBox1.Location = New System.Drawing.Point(15, 200)
        Me.CjCheckBox1.Name = "CjCheckBox1"
        Me.CjCheckBox1.Size = New System.Drawing.Size(168, 16)
        Me.CjCheckBox1.TabIndex = 4
        Me.CjCheckBox1.Text = "本批操作采用上述相同方式"
        Me.CjCheckBox1.UseVisualStyleBackColor = True
        '
        'forFilesOu3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(332, 283)
        Me.Name = "forFilesOu3"
        Me.Text = "提示"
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
    Friend WithEvents CjTextBox1 As dllLihe_cj.cjTextBox
    Friend WithEvents CjLabel1 As dllLihe_cj.cjLabel
    Friend WithEvents CjPanel1 As dllLihe_cj.cjPanel
    Friend WithEvents CjLabel2 As dllLihe_cj.cjLabel
    Friend WithEvents CjRadioButton3 As dllLihe_cj.cjRadioButton
    Friend WithEvents CjRadioButton2 As dllLihe_cj.cjRadioButton
    Friend WithEvents CjRadioButton1 As dllLihe_cj.cjRadioButton
    Friend WithEvents CjCheckBox1 As dllLihe_cj.cjCheckBox
    Friend WithEvents CjRadioButton4 As dllLihe_cj.cjRadioButton
End Class
