<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forRegister
#Region "Windows 窗体设计器生成的代码 "
    Inherits dllLihe_cj2.for_Model1
    Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。  不要使用
	'代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.texSbm = New dllLihe_cj.cjTextBox
        Me.CjLabel1 = New dllLihe_cj.cjLabel
        Me.texZchm = New dllLihe_cj.cjTextBox
        Me.CjLabel2 = New dllLihe_cj.cjLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butConnectZc = New dllLihe_cj.cjButton
        Me.CjEditBox1 = New dllLihe_cj.cjEditBox
        Me.butZc = New dllLihe_cj.cjButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(170, 273)
        Me.butCancel.Text = "关闭"
        '
        'cjLine1
        '
        Me.cjLine1.Location = New System.Drawing.Point(4, 258)
        Me.cjLine1.Size = New System.Drawing.Size(406, 2)
        '
        'butConfirm
        '
        Me.butConfirm.Location = New System.Drawing.Point(-22, 273)
        Me.butConfirm.Visible = False
        '
        'texSbm
        '
        Me.texSbm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.texSbm.Location = New System.Drawing.Point(97, 16)
        Me.texSbm.Name = "texSbm"
        Me.texSbm.ReadOnly = True
        Me.texSbm.Size = New System.Drawing.Size(216, 21)
        Me.texSbm.TabIndex = 11
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.Location = New System.Drawing.Point(51, 19)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(41, 12)
        Me.CjLabel1.TabIndex = 10
        Me.CjLabel1.Text = "识别码"
        '
        'texZchm
        '
        Me.texZchm.Location = New System.Drawing.Point(97, 46)
        Me.texZchm.Name = "texZchm"
        Me.texZchm.Size = New System.Drawing.Size(216, 21)
        Me.texZchm.TabIndex = 13
        '
        'CjLabel2
        '
        Me.CjLabel2.AutoSize = True
        Me.CjLabel2.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel2.Location = New System.Drawing.Point(39, 51)
        Me.CjLabel2.Name = "CjLabel2"
        Me.CjLabel2.Size = New System.Drawing.Size(53, 12)
        Me.CjLabel2.TabIndex = 12
        Me.CjLabel2.Text = "注册号码"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.butConnectZc)
        Me.Panel1.Controls.Add(Me.CjEditBox1)
        Me.Panel1.Location = New System.Drawing.Point(12, 90)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(390, 165)
        Me.Panel1.TabIndex = 16
        '
        'butConnectZc
        '
        Me.butConnectZc.Location = New System.Drawing.Point(156, 125)
        Me.butConnectZc.Name = "butConnectZc"
        Me.butConnectZc.Size = New System.Drawing.Size(75, 23)
        Me.butConnectZc.TabIndex = 1
        Me.butConnectZc.Text = "联网注册"
        Me.butConnectZc.UseVisualStyleBackColor = True
        '
        'CjEditBox1
        '
        Me.CjEditBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CjEditBox1.DetectUrls = False
        Me.CjEditBox1.Location = New System.Drawing.Point(-2, -2)
        Me.CjEditBox1.Name = "CjEditBox1"
        Me.CjEditBox1.ReadOnly = True
        Me.CjEditBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.CjEditBox1.ShowSelectionMargin = True
        Me.CjEditBox1.Size = New System.Drawing.Size(390, 121)
        Me.CjEditBox1.TabIndex = 0
        Me.CjEditBox1.Text = "说明：" & Global.Microsoft.VisualBasic.ChrW(10) & "    注册号码每台电脑不同，由供应商根据""识别码""来提供。" & Global.Microsoft.VisualBasic.ChrW(10) & " " & _
            "   如果已有‘注册号码’，输入注册号码后按右侧的『注册』键，完成注册。" & Global.Microsoft.VisualBasic.ChrW(10) & "    如果有‘软件密码’（一般在软件配套说明" & _
            "书的封面内侧），可以按『联网注册』键，通过Web网完成注册。" & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'butZc
        '
        Me.butZc.Location = New System.Drawing.Point(317, 46)
        Me.butZc.Name = "butZc"
        Me.butZc.Size = New System.Drawing.Size(56, 23)
        Me.butZc.TabIndex = 17
        Me.butZc.Text = "注册"
        Me.butZc.UseVisualStyleBackColor = True
        '
        'forRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(414, 308)
        Me.Controls.Add(Me.butZc)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.texZchm)
        Me.Controls.Add(Me.CjLabel2)
        Me.Controls.Add(Me.texSbm)
        Me.Controls.Add(Me.CjLabel1)
        Me.HelpButton = True
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forRegister"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "注册"
        Me.Controls.SetChildIndex(Me.cjLine1, 0)
        Me.Controls.SetChildIndex(Me.butConfirm, 0)
        Me.Controls.SetChildIndex(Me.butCancel, 0)
        Me.Controls.SetChildIndex(Me.CjLabel1, 0)
        Me.Controls.SetChildIndex(Me.texSbm, 0)
        Me.Controls.SetChildIndex(Me.CjLabel2, 0)
        Me.Controls.SetChildIndex(Me.texZchm, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.butZc, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents texSbm As dllLihe_cj.cjTextBox
    Friend WithEvents CjLabel1 As dllLihe_cj.cjLabel
    Friend WithEvents texZchm As dllLihe_cj.cjTextBox
    Friend WithEvents CjLabel2 As dllLihe_cj.cjLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butZc As dllLihe_cj.cjButton
    Friend WithEvents CjEditBox1 As dllLihe_cj.cjEditBox
    Friend WithEvents butConnectZc As dllLihe_cj.cjButton

#End Region

End Class
