<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forCheckUpdate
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.labVerDate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.labVerNumb = New System.Windows.Forms.Label()
        Me.butChecUpdate = New dllEvrerel_cj.cjButton()
        Me.ediUpdateMess = New dllEvrerel_cj.cjEditBox()
        Me.cheUpdateSet = New dllEvrerel_cj.cjCheckBox()
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.Margin = New System.Windows.Forms.Padding(2)
        '
        'SpliForm.Panel1
        '
        Me.SpliForm.Panel1.Controls.Add(Me.cheUpdateSet)
        Me.SpliForm.Panel1.Controls.Add(Me.ediUpdateMess)
        Me.SpliForm.Panel1.Controls.Add(Me.butChecUpdate)
        Me.SpliForm.Panel1.Controls.Add(Me.GroupBox1)
        Me.SpliForm.Size = New System.Drawing.Size(436, 305)
        Me.SpliForm.SplitterDistance = 258
        Me.SpliForm.SplitterWidth = 3
        '
        'SpliBottom
        '
        Me.SpliBottom.Margin = New System.Windows.Forms.Padding(2)
        Me.SpliBottom.Size = New System.Drawing.Size(436, 44)
        Me.SpliBottom.SplitterDistance = 255
        Me.SpliBottom.SplitterWidth = 3
        '
        'butConfirm
        '
        Me.butConfirm.Visible = False
        '
        'butCancel
        '
        Me.butCancel.Text = "关闭"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.labVerDate)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.labVerNumb)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 27)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(400, 52)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "当前软件版本"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(235, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "版本日期"
        '
        'labVerDate
        '
        Me.labVerDate.AutoSize = True
        Me.labVerDate.Location = New System.Drawing.Point(293, 28)
        Me.labVerDate.Name = "labVerDate"
        Me.labVerDate.Size = New System.Drawing.Size(65, 12)
        Me.labVerDate.TabIndex = 7
        Me.labVerDate.Text = "YYYY-MM-DD"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "版本号"
        '
        'labVerNumb
        '
        Me.labVerNumb.AutoSize = True
        Me.labVerNumb.Location = New System.Drawing.Point(65, 28)
        Me.labVerNumb.Name = "labVerNumb"
        Me.labVerNumb.Size = New System.Drawing.Size(35, 12)
        Me.labVerNumb.TabIndex = 5
        Me.labVerNumb.Text = "xx.xx"
        '
        'butChecUpdate
        '
        Me.butChecUpdate.Location = New System.Drawing.Point(181, 117)
        Me.butChecUpdate.Name = "butChecUpdate"
        Me.butChecUpdate.Size = New System.Drawing.Size(75, 23)
        Me.butChecUpdate.TabIndex = 2
        Me.butChecUpdate.Text = "检查更新"
        Me.butChecUpdate.UseVisualStyleBackColor = True
        '
        'ediUpdateMess
        '
        Me.ediUpdateMess.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ediUpdateMess.DetectUrls = False
        Me.ediUpdateMess.Location = New System.Drawing.Point(18, 149)
        Me.ediUpdateMess.Name = "ediUpdateMess"
        Me.ediUpdateMess.ReadOnly = True
        Me.ediUpdateMess.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.ediUpdateMess.ShowSelectionMargin = True
        Me.ediUpdateMess.Size = New System.Drawing.Size(399, 95)
        Me.ediUpdateMess.TabIndex = 4
        Me.ediUpdateMess.Text = ""
        '
        'cheUpdateSet
        '
        Me.cheUpdateSet.AutoSize = True
        Me.cheUpdateSet.Location = New System.Drawing.Point(27, 91)
        Me.cheUpdateSet.Name = "cheUpdateSet"
        Me.cheUpdateSet.Size = New System.Drawing.Size(120, 16)
        Me.cheUpdateSet.TabIndex = 5
        Me.cheUpdateSet.Text = "自动定期检查更新"
        Me.cheUpdateSet.UseVisualStyleBackColor = True
        '
        'forCheckUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(436, 305)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "forCheckUpdate"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "软件升级 ---检查更新"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel1.PerformLayout()
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents labVerDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents labVerNumb As System.Windows.Forms.Label
    Friend WithEvents butChecUpdate As dllEvrerel_cj.cjButton
    Friend WithEvents ediUpdateMess As dllEvrerel_cj.cjEditBox
    Friend WithEvents cheUpdateSet As dllEvrerel_cj.cjCheckBox
End Class
