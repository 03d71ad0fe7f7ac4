<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class forFlEdit
    Inherits dllEvrerel_cj2.for_Mod1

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
        Me.SpliForm1 = New dllEvrerel_cj.cjSplitCont()
        Me.FlTreeView = New dllEvrerel_cj.cjTreeEdit()
        Me.panButs = New System.Windows.Forms.Panel()
        Me.butSort = New dllEvrerel_cj.cjButton()
        Me.butDelete = New dllEvrerel_cj.cjButton()
        Me.butRename = New dllEvrerel_cj.cjButton()
        Me.butAdd_2 = New dllEvrerel_cj.cjButton()
        Me.butAdd_1 = New dllEvrerel_cj.cjButton()
        Me.CjCheckBox1 = New dllEvrerel_cj.cjCheckBox()
        Me.cjLine1 = New System.Windows.Forms.Label()
        Me.butInput = New dllEvrerel_cj.cjButton()
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel1.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.SpliForm1.Panel1.SuspendLayout()
        Me.SpliForm1.Panel2.SuspendLayout()
        Me.SpliForm1.SuspendLayout()
        Me.panButs.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.Panel1.Controls.Add(Me.SpliForm1)
        Me.SpliForm.Size = New System.Drawing.Size(452, 446)
        Me.SpliForm.SplitterDistance = 396
        '
        'SpliBottom
        '
        Me.SpliBottom.Panel1.Controls.Add(Me.butInput)
        Me.SpliBottom.Size = New System.Drawing.Size(452, 46)
        Me.SpliBottom.SplitterDistance = 270
        '
        'SpliForm1
        '
        Me.SpliForm1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpliForm1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpliForm1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SpliForm1.IsSplitterFixed = True
        Me.SpliForm1.Location = New System.Drawing.Point(0, 0)
        Me.SpliForm1.Name = "SpliForm1"
        Me.SpliForm1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SpliForm1.Panel1
        '
        Me.SpliForm1.Panel1.Controls.Add(Me.FlTreeView)
        '
        'SpliForm1.Panel2
        '
        Me.SpliForm1.Panel2.Controls.Add(Me.panButs)
        Me.SpliForm1.Panel2.Controls.Add(Me.CjCheckBox1)
        Me.SpliForm1.Panel2.Controls.Add(Me.cjLine1)
        Me.SpliForm1.Size = New System.Drawing.Size(452, 396)
        Me.SpliForm1.SplitterDistance = 320
        Me.SpliForm1.TabIndex = 0
        Me.SpliForm1.TabStop = False
        '
        'FlTreeView
        '
        Me.FlTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlTreeView.LabelEdit = True
        Me.FlTreeView.Location = New System.Drawing.Point(0, 0)
        Me.FlTreeView.Name = "FlTreeView"
        Me.FlTreeView.Size = New System.Drawing.Size(448, 316)
        Me.FlTreeView.TabIndex = 8
        '
        'panButs
        '
        Me.panButs.Controls.Add(Me.butSort)
        Me.panButs.Controls.Add(Me.butDelete)
        Me.panButs.Controls.Add(Me.butRename)
        Me.panButs.Controls.Add(Me.butAdd_2)
        Me.panButs.Controls.Add(Me.butAdd_1)
        Me.panButs.Location = New System.Drawing.Point(51, 5)
        Me.panButs.Name = "panButs"
        Me.panButs.Size = New System.Drawing.Size(345, 27)
        Me.panButs.TabIndex = 24
        '
        'butSort
        '
        Me.butSort.Location = New System.Drawing.Point(276, 1)
        Me.butSort.Name = "butSort"
        Me.butSort.Size = New System.Drawing.Size(66, 21)
        Me.butSort.TabIndex = 23
        Me.butSort.Text = "排序"
        Me.butSort.UseVisualStyleBackColor = True
        '
        'butDelete
        '
        Me.butDelete.Location = New System.Drawing.Point(208, 1)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(66, 21)
        Me.butDelete.TabIndex = 22
        Me.butDelete.Text = "删除"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'butRename
        '
        Me.butRename.Location = New System.Drawing.Point(139, 1)
        Me.butRename.Name = "butRename"
        Me.butRename.Size = New System.Drawing.Size(66, 21)
        Me.butRename.TabIndex = 21
        Me.butRename.Text = "修改名称"
        Me.butRename.UseVisualStyleBackColor = True
        '
        'butAdd_2
        '
        Me.butAdd_2.Location = New System.Drawing.Point(70, 1)
        Me.butAdd_2.Name = "butAdd_2"
        Me.butAdd_2.Size = New System.Drawing.Size(66, 21)
        Me.butAdd_2.TabIndex = 20
        Me.butAdd_2.Text = "添加子类"
        Me.butAdd_2.UseVisualStyleBackColor = True
        '
        'butAdd_1
        '
        Me.butAdd_1.Location = New System.Drawing.Point(1, 1)
        Me.butAdd_1.Name = "butAdd_1"
        Me.butAdd_1.Size = New System.Drawing.Size(66, 21)
        Me.butAdd_1.TabIndex = 19
        Me.butAdd_1.Text = "添加分类"
        Me.butAdd_1.UseVisualStyleBackColor = True
        '
        'CjCheckBox1
        '
        Me.CjCheckBox1.AutoSize = True
        Me.CjCheckBox1.Location = New System.Drawing.Point(11, 46)
        Me.CjCheckBox1.Name = "CjCheckBox1"
        Me.CjCheckBox1.Size = New System.Drawing.Size(216, 16)
        Me.CjCheckBox1.TabIndex = 23
        Me.CjCheckBox1.Text = "统一设置本信息库所有数据表的分类"
        Me.CjCheckBox1.UseVisualStyleBackColor = True
        '
        'cjLine1
        '
        Me.cjLine1.BackColor = System.Drawing.Color.White
        Me.cjLine1.Location = New System.Drawing.Point(0, 35)
        Me.cjLine1.Name = "cjLine1"
        Me.cjLine1.Size = New System.Drawing.Size(450, 1)
        Me.cjLine1.TabIndex = 22
        Me.cjLine1.Text = "Label1"
        '
        'butInput
        '
        Me.butInput.Location = New System.Drawing.Point(9, 11)
        Me.butInput.Name = "butInput"
        Me.butInput.Size = New System.Drawing.Size(77, 23)
        Me.butInput.TabIndex = 0
        Me.butInput.Text = "导入或导出"
        Me.butInput.UseVisualStyleBackColor = True
        '
        'forFlEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 446)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forFlEdit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "forFlEdit"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel1.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.SpliForm1.Panel1.ResumeLayout(False)
        Me.SpliForm1.Panel2.ResumeLayout(False)
        Me.SpliForm1.Panel2.PerformLayout()
        Me.SpliForm1.ResumeLayout(False)
        Me.panButs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SpliForm1 As dllEvrerel_cj.cjSplitCont
    Friend WithEvents FlTreeView As dllEvrerel_cj.cjTreeEdit
    Friend WithEvents panButs As System.Windows.Forms.Panel
    Friend WithEvents butSort As dllEvrerel_cj.cjButton
    Friend WithEvents butDelete As dllEvrerel_cj.cjButton
    Friend WithEvents butRename As dllEvrerel_cj.cjButton
    Friend WithEvents butAdd_2 As dllEvrerel_cj.cjButton
    Friend WithEvents butAdd_1 As dllEvrerel_cj.cjButton
    Friend WithEvents CjCheckBox1 As dllEvrerel_cj.cjCheckBox
    Friend WithEvents cjLine1 As System.Windows.Forms.Label
    Friend WithEvents butInput As dllEvrerel_cj.cjButton
End Class
