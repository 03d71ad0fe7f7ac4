<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forDeleteFile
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.SpliDele = New dllLihe_cj.cjSplitCont
        Me.CjWj1Grid1 = New dllLihe_cj.cjGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.radiDelSource = New dllLihe_cj.cjRadioButton
        Me.radiDelSqjl = New dllLihe_cj.cjRadioButton
        Me.texLjwjNames = New dllLihe_cj.cjTextBox
        Me.texRecord = New dllLihe_cj.cjTextBox
        Me.CjCheckBox1 = New dllLihe_cj.cjCheckBox
        Me.CjLabel2 = New dllLihe_cj.cjLabel
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.SpliDele.Panel1.SuspendLayout()
        Me.SpliDele.Panel2.SuspendLayout()
        Me.SpliDele.SuspendLayout()
        CType(Me.CjWj1Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        '
        'SpliForm.Panel1
        '
        Me.SpliForm.Panel1.Controls.Add(Me.SpliDele)
        Me.SpliForm.Size = New System.Drawing.Size(474, 332)
        Me.SpliForm.SplitterDistance = 280
        Me.SpliForm.SplitterWidth = 5
        '
        'SpliBottom
        '
        Me.SpliBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SpliBottom.Size = New System.Drawing.Size(474, 47)
        Me.SpliBottom.SplitterDistance = 288
        Me.SpliBottom.SplitterWidth = 5
        '
        'butConfirm
        '
        Me.butConfirm.Text = "全部删除"
        '
        'SpliDele
        '
        Me.SpliDele.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpliDele.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpliDele.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SpliDele.Location = New System.Drawing.Point(0, 0)
        Me.SpliDele.Name = "SpliDele"
        Me.SpliDele.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SpliDele.Panel1
        '
        Me.SpliDele.Panel1.Controls.Add(Me.CjWj1Grid1)
        Me.SpliDele.Panel1MinSize = 0
        '
        'SpliDele.Panel2
        '
        Me.SpliDele.Panel2.Controls.Add(Me.Panel1)
        Me.SpliDele.Panel2.Controls.Add(Me.texLjwjNames)
        Me.SpliDele.Panel2.Controls.Add(Me.texRecord)
        Me.SpliDele.Panel2.Controls.Add(Me.CjCheckBox1)
        Me.SpliDele.Panel2.Controls.Add(Me.CjLabel2)
        Me.SpliDele.Panel2MinSize = 0
        Me.SpliDele.Size = New System.Drawing.Size(474, 280)
        Me.SpliDele.SplitterDistance = 163
        Me.SpliDele.TabIndex = 0
        Me.SpliDele.TabStop = False
        '
        'CjWj1Grid1
        '
        Me.CjWj1Grid1.AllowUserToAddRows = False
        Me.CjWj1Grid1.AllowUserToDeleteRows = False
        Me.CjWj1Grid1.AllowUserToOrderColumns = True
        Me.CjWj1Grid1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Honeydew
        Me.CjWj1Grid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.CjWj1Grid1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.CjWj1Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.CjWj1Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CjWj1Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CjWj1Grid1.Location = New System.Drawing.Point(0, 0)
        Me.CjWj1Grid1.MultiSelect = False
        Me.CjWj1Grid1.Name = "CjWj1Grid1"
        Me.CjWj1Grid1.ReadOnly = True
        Me.CjWj1Grid1.RowHeadersWidth = 6
        Me.CjWj1Grid1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightYellow
        Me.CjWj1Grid1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.CjWj1Grid1.RowTemplate.Height = 23
        Me.CjWj1Grid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CjWj1Grid1.Size = New System.Drawing.Size(470, 159)
        Me.CjWj1Grid1.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.radiDelSource)
        Me.Panel1.Controls.Add(Me.radiDelSqjl)
        Me.Panel1.Location = New System.Drawing.Point(11, 39)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(197, 27)
        Me.Panel1.TabIndex = 25
        Me.Panel1.Visible = False
        '
        'radiDelSource
        '
        Me.radiDelSource.AutoSize = True
        Me.radiDelSource.Location = New System.Drawing.Point(108, 4)
        Me.radiDelSource.Name = "radiDelSource"
        Me.radiDelSource.Size = New System.Drawing.Size(83, 16)
        Me.radiDelSource.TabIndex = 1
        Me.radiDelSource.Text = "删除数据源"
        Me.radiDelSource.UseVisualStyleBackColor = True
        '
        'radiDelSqjl
        '
        Me.radiDelSqjl.AutoSize = True
        Me.radiDelSqjl.Location = New System.Drawing.Point(4, 4)
        Me.radiDelSqjl.Name = "radiDelSqjl"
        Me.radiDelSqjl.Size = New System.Drawing.Size(95, 16)
        Me.radiDelSqjl.TabIndex = 0
        Me.radiDelSqjl.Text = "删除书签记录"
        Me.radiDelSqjl.UseVisualStyleBackColor = True
        '
        'texLjwjNames
        '
        Me.texLjwjNames.BackColor = System.Drawing.Color.WhiteSmoke
        Me.texLjwjNames.Location = New System.Drawing.Point(2, 2)
        Me.texLjwjNames.Name = "texLjwjNames"
        Me.texLjwjNames.ReadOnly = True
        Me.texLjwjNames.Size = New System.Drawing.Size(468, 21)
        Me.texLjwjNames.TabIndex = 23
        '
        'texRecord
        '
        Me.texRecord.BackColor = System.Drawing.Color.WhiteSmoke
        Me.texRecord.Enabled = False
        Me.texRecord.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.texRecord.Location = New System.Drawing.Point(391, 74)
        Me.texRecord.Name = "texRecord"
        Me.texRecord.ReadOnly = True
        Me.texRecord.Size = New System.Drawing.Size(71, 23)
        Me.texRecord.TabIndex = 22
        '
        'CjCheckBox1
        '
        Me.CjCheckBox1.AutoSize = True
        Me.CjCheckBox1.Location = New System.Drawing.Point(11, 78)
        Me.CjCheckBox1.Name = "CjCheckBox1"
        Me.CjCheckBox1.Size = New System.Drawing.Size(96, 16)
        Me.CjCheckBox1.TabIndex = 20
        Me.CjCheckBox1.Text = "存放到废纸篓"
        Me.CjCheckBox1.UseVisualStyleBackColor = True
        '
        'CjLabel2
        '
        Me.CjLabel2.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel2.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel2.Location = New System.Drawing.Point(252, 79)
        Me.CjLabel2.Name = "CjLabel2"
        Me.CjLabel2.Size = New System.Drawing.Size(133, 16)
        Me.CjLabel2.TabIndex = 21
        Me.CjLabel2.Text = "当前记录 ／总记录数"
        Me.CjLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CjLabel2.Visible = False
        '
        'forDeleteFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(474, 332)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "forDeleteFile"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "删除数据"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.SpliDele.Panel1.ResumeLayout(False)
        Me.SpliDele.Panel2.ResumeLayout(False)
        Me.SpliDele.Panel2.PerformLayout()
        Me.SpliDele.ResumeLayout(False)
        CType(Me.CjWj1Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SpliDele As dllLihe_cj.cjSplitCont
    Friend WithEvents CjWj1Grid1 As dllLihe_cj.cjGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents radiDelSource As dllLihe_cj.cjRadioButton
    Friend WithEvents radiDelSqjl As dllLihe_cj.cjRadioButton
    Friend WithEvents texLjwjNames As dllLihe_cj.cjTextBox
    Friend WithEvents texRecord As dllLihe_cj.cjTextBox
    Friend WithEvents CjCheckBox1 As dllLihe_cj.cjCheckBox
    Friend WithEvents CjLabel2 As dllLihe_cj.cjLabel

End Class
