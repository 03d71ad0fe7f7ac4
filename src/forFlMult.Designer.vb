<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forFlMult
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
    '可以使用 Windows 窗体设计器修改它。不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FlTreeMult = New dllLihe_cj.cjTreeMult()
        Me.SpliForm1 = New System.Windows.Forms.SplitContainer()
        Me.labNote = New dllLihe_cj.cjLabel()
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.SpliForm1.Panel1.SuspendLayout()
        Me.SpliForm1.Panel2.SuspendLayout()
        Me.SpliForm1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpliForm.Panel1.Controls.Add(Me.SpliForm1)
        Me.SpliForm.Size = New System.Drawing.Size(372, 386)
        Me.SpliForm.SplitterDistance = 336
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(368, 42)
        Me.SpliBottom.SplitterDistance = 186
        '
        'FlTreeMult
        '
        Me.FlTreeMult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlTreeMult.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FlTreeMult.Location = New System.Drawing.Point(0, 0)
        Me.FlTreeMult.Name = "FlTreeMult"
        Me.FlTreeMult.Size = New System.Drawing.Size(368, 298)
        Me.FlTreeMult.TabIndex = 8
        '
        'SpliForm1
        '
        Me.SpliForm1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpliForm1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SpliForm1.IsSplitterFixed = True
        Me.SpliForm1.Location = New System.Drawing.Point(0, 0)
        Me.SpliForm1.Name = "SpliForm1"
        Me.SpliForm1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SpliForm1.Panel1
        '
        Me.SpliForm1.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SpliForm1.Panel1.Controls.Add(Me.labNote)
        '
        'SpliForm1.Panel2
        '
        Me.SpliForm1.Panel2.Controls.Add(Me.FlTreeMult)
        Me.SpliForm1.Size = New System.Drawing.Size(368, 332)
        Me.SpliForm1.SplitterDistance = 30
        Me.SpliForm1.TabIndex = 9
        '
        'labNote
        '
        Me.labNote.AutoSize = True
        Me.labNote.BackColor = System.Drawing.Color.Transparent
        Me.labNote.ForeColor = System.Drawing.Color.DarkRed
        Me.labNote.Location = New System.Drawing.Point(6, 9)
        Me.labNote.Name = "labNote"
        Me.labNote.Size = New System.Drawing.Size(47, 12)
        Me.labNote.TabIndex = 0
        Me.labNote.Text = "labNote"
        '
        'forFlMult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(372, 386)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forFlMult"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "复选窗"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.SpliForm1.Panel1.ResumeLayout(False)
        Me.SpliForm1.Panel1.PerformLayout()
        Me.SpliForm1.Panel2.ResumeLayout(False)
        Me.SpliForm1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlTreeMult As dllLihe_cj.cjTreeMult
    Friend WithEvents SpliForm1 As System.Windows.Forms.SplitContainer
    Friend WithEvents labNote As dllLihe_cj.cjLabel
End Class
