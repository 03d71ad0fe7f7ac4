<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forFilesOu2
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butOpen = New dllLihe_cj.cjButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.CjCheckGrid5 = New dllLihe_cj2.cjCheckGrid
        Me.CjLabel3 = New dllLihe_cj.cjLabel
        Me.TexWjmc = New dllLihe_cj.cjTextBox
        Me.CjLabel1 = New dllLihe_cj.cjLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.butCance2 = New dllLihe_cj.cjButton
        Me.butEdit = New dllLihe_cj.cjButton
        Me.butNext = New dllLihe_cj.cjButton
        Me.butPrevious = New dllLihe_cj.cjButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.butSave = New dllLihe_cj.cjButton
        Me.butDelete = New dllLihe_cj.cjButton
        Me.butAdd = New dllLihe_cj.cjButton
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ybmc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.Panel1.Controls.Add(Me.Panel1)
        Me.SpliForm.Size = New System.Drawing.Size(536, 377)
        Me.SpliForm.SplitterDistance = 327
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(536, 46)
        Me.SpliBottom.SplitterDistance = 354
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.butOpen)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.butCance2)
        Me.Panel1.Controls.Add(Me.butEdit)
        Me.Panel1.Controls.Add(Me.butNext)
        Me.Panel1.Controls.Add(Me.butPrevious)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.butSave)
        Me.Panel1.Controls.Add(Me.butDelete)
        Me.Panel1.Controls.Add(Me.butAdd)
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(536, 327)
        Me.Panel1.TabIndex = 15
        '
        'butOpen
        '
        Me.butOpen.Location = New System.Drawing.Point(58, 252)
        Me.butOpen.Name = "butOpen"
        Me.butOpen.Size = New System.Drawing.Size(111, 23)
        Me.butOpen.TabIndex = 35
        Me.butOpen.Text = "样板文件－编辑"
        Me.butOpen.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.CjCheckGrid5)
        Me.Panel2.Controls.Add(Me.CjLabel3)
        Me.Panel2.Controls.Add(Me.TexWjmc)
        Me.Panel2.Controls.Add(Me.CjLabel1)
        Me.Panel2.Location = New System.Drawing.Point(239, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(282, 232)
        Me.Panel2.TabIndex = 34
        '
        'CjCheckGrid5
        '
        Me.CjCheckGrid5.BackColor = System.Drawing.Color.Transparent
        Me.CjCheckGrid5.Location = New System.Drawing.Point(12, 55)
        Me.CjCheckGrid5.Name = "CjCheckGrid5"
        Me.CjCheckGrid5.Size = New System.Drawing.Size(251, 169)
        Me.CjCheckGrid5.TabIndex = 38
        '
        'CjLabel3
        '
        Me.CjLabel3.AutoSize = True
        Me.CjLabel3.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel3.Location = New System.Drawing.Point(7, 41)
        Me.CjLabel3.Name = "CjLabel3"
        Me.CjLabel3.Size = New System.Drawing.Size(233, 12)
        Me.CjLabel3.TabIndex = 37
        Me.CjLabel3.Text = " ↓ 选择与输出内容对应的字段和排列顺序"
        '
        'TexWjmc
        '
        Me.TexWjmc.Location = New System.Drawing.Point(66, 3)
        Me.TexWjmc.Name = "TexWjmc"
        Me.TexWjmc.Size = New System.Drawing.Size(197, 21)
        Me.TexWjmc.TabIndex = 36
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.Location = New System.Drawing.Point(7, 6)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(53, 12)
        Me.CjLabel1.TabIndex = 35
        Me.CjLabel1.Text = "样板名称"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(4, 285)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(521, 2)
        Me.Label2.TabIndex = 33
        '
        'butCance2
        '
        Me.butCance2.Enabled = False
        Me.butCance2.Location = New System.Drawing.Point(412, 252)
        Me.butCance2.Name = "butCance2"
        Me.butCance2.Size = New System.Drawing.Size(60, 23)
        Me.butCance2.TabIndex = 32
        Me.butCance2.Text = "取消"
        Me.butCance2.UseVisualStyleBackColor = True
        '
        'butEdit
        '
        Me.butEdit.Enabled = False
        Me.butEdit.Location = New System.Drawing.Point(292, 252)
        Me.butEdit.Name = "butEdit"
        Me.butEdit.Size = New System.Drawing.Size(60, 23)
        Me.butEdit.TabIndex = 31
        Me.butEdit.Text = "编辑"
        Me.butEdit.UseVisualStyleBackColor = True
        '
        'butNext
        '
        Me.butNext.Enabled = False
        Me.butNext.Location = New System.Drawing.Point(40, 296)
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(66, 23)
        Me.butNext.TabIndex = 30
        Me.butNext.Text = "下一行"
        Me.butNext.UseVisualStyleBackColor = True
        Me.butNext.Visible = False
        '
        'butPrevious
        '
        Me.butPrevious.Enabled = False
        Me.butPrevious.Location = New System.Drawing.Point(-18, 296)
        Me.butPrevious.Name = "butPrevious"
        Me.butPrevious.Size = New System.Drawing.Size(66, 23)
        Me.butPrevious.TabIndex = 29
        Me.butPrevious.Text = "上一行"
        Me.butPrevious.UseVisualStyleBackColor = True
        Me.butPrevious.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(231, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2, 287)
        Me.Label1.TabIndex = 20
        '
        'butSave
        '
        Me.butSave.Enabled = False
        Me.butSave.Location = New System.Drawing.Point(352, 252)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(60, 23)
        Me.butSave.TabIndex = 18
        Me.butSave.Text = "保存"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'butDelete
        '
        Me.butDelete.Enabled = False
        Me.butDelete.Location = New System.Drawing.Point(231, 296)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(66, 23)
        Me.butDelete.TabIndex = 17
        Me.butDelete.Text = "删除"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'butAdd
        '
        Me.butAdd.Enabled = False
        Me.butAdd.Location = New System.Drawing.Point(165, 296)
        Me.butAdd.Name = "butAdd"
        Me.butAdd.Size = New System.Drawing.Size(66, 23)
        Me.butAdd.TabIndex = 16
        Me.butAdd.Text = "新建"
        Me.butAdd.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ybmc})
        Me.DataGridView1.Location = New System.Drawing.Point(13, 14)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 6
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ShowCellToolTips = False
        Me.DataGridView1.Size = New System.Drawing.Size(212, 226)
        Me.DataGridView1.TabIndex = 15
        '
        'ybmc
        '
        Me.ybmc.HeaderText = "样板名称"
        Me.ybmc.Name = "ybmc"
        Me.ybmc.ReadOnly = True
        Me.ybmc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ybmc.Width = 200
        '
        'forFilesOu2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(536, 377)
        Me.Name = "forFilesOu2"
        Me.Text = "Excel报表——样板文件设置"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butOpen As dllLihe_cj.cjButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CjCheckGrid5 As dllLihe_cj2.cjCheckGrid
    Friend WithEvents CjLabel3 As dllLihe_cj.cjLabel
    Friend WithEvents TexWjmc As dllLihe_cj.cjTextBox
    Friend WithEvents CjLabel1 As dllLihe_cj.cjLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butCance2 As dllLihe_cj.cjButton
    Friend WithEvents butEdit As dllLihe_cj.cjButton
    Friend WithEvents butNext As dllLihe_cj.cjButton
    Friend WithEvents butPrevious As dllLihe_cj.cjButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butSave As dllLihe_cj.cjButton
    Friend WithEvents butDelete As dllLihe_cj.cjButton
    Friend WithEvents butAdd As dllLihe_cj.cjButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ybmc As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
