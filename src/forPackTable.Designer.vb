Imports dllLihe_cj2.claPubuni2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forPackTable
    Inherits dllLihe_cj2.for_Model1

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.xxkmc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.xxklj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CjEditBox1 = New dllLihe_cj.cjEditBox()
        Me.CjLabel2 = New dllLihe_cj.cjLabel()
        Me.texXxkPackTime = New dllLihe_cj.cjTextBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(467, 367)
        '
        'cjLine1
        '
        Me.cjLine1.Location = New System.Drawing.Point(4, 352)
        Me.cjLine1.Size = New System.Drawing.Size(548, 2)
        '
        'butConfirm
        '
        Me.butConfirm.Location = New System.Drawing.Point(386, 367)
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.xxkmc, Me.xxklj})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 1)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 6
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ShowCellToolTips = False
        Me.DataGridView1.Size = New System.Drawing.Size(530, 218)
        Me.DataGridView1.TabIndex = 16
        '
        'xxkmc
        '
        Me.xxkmc.HeaderText = cMc_Xxk & "名称"
        Me.xxkmc.Name = "xxkmc"
        Me.xxkmc.ReadOnly = True
        Me.xxkmc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.xxkmc.Width = 200
        '
        'xxklj
        '
        Me.xxklj.HeaderText = cMc_Xxk & "路径"
        Me.xxklj.Name = "xxklj"
        Me.xxklj.ReadOnly = True
        Me.xxklj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.xxklj.Width = 320
        '
        'CjEditBox1
        '
        Me.CjEditBox1.DetectUrls = False
        Me.CjEditBox1.Location = New System.Drawing.Point(12, 236)
        Me.CjEditBox1.Name = "CjEditBox1"
        Me.CjEditBox1.ReadOnly = True
        Me.CjEditBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.CjEditBox1.ShowSelectionMargin = True
        Me.CjEditBox1.Size = New System.Drawing.Size(530, 100)
        Me.CjEditBox1.TabIndex = 18
        Me.CjEditBox1.Text = "提示：" & Global.Microsoft.VisualBasic.ChrW(10) & "    上表中只包含了具有""完全""操作权限的信息库。" & Global.Microsoft.VisualBasic.ChrW(10) & "    选择要清理的信息库时，" & _
            "同时按住［Shift］或［Ctrl］键可以连选或跳选。" & Global.Microsoft.VisualBasic.ChrW(10) & "   ‘清理’操作是整理数据库索引，并释放多余空间。对于自己经常编辑修改的数据库，每隔数月清理一次即可。"
        '
        'CjLabel2
        '
        Me.CjLabel2.AutoSize = True
        Me.CjLabel2.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel2.Location = New System.Drawing.Point(9, 371)
        Me.CjLabel2.Name = "CjLabel2"
        Me.CjLabel2.Size = New System.Drawing.Size(77, 12)
        Me.CjLabel2.TabIndex = 19
        Me.CjLabel2.Text = "上次清理日期"
        '
        'texXxkPackTime
        '
        Me.texXxkPackTime.Location = New System.Drawing.Point(90, 367)
        Me.texXxkPackTime.Name = "texXxkPackTime"
        Me.texXxkPackTime.ReadOnly = True
        Me.texXxkPackTime.Size = New System.Drawing.Size(132, 21)
        Me.texXxkPackTime.TabIndex = 20
        '
        'forPackTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(554, 402)
        Me.Controls.Add(Me.texXxkPackTime)
        Me.Controls.Add(Me.CjLabel2)
        Me.Controls.Add(Me.CjEditBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.HelpButton = True
        Me.Name = "forPackTable"
        Me.Text = "清理" & cMc_Xxk
        Me.Controls.SetChildIndex(Me.cjLine1, 0)
        Me.Controls.SetChildIndex(Me.butConfirm, 0)
        Me.Controls.SetChildIndex(Me.butCancel, 0)
        Me.Controls.SetChildIndex(Me.DataGridView1, 0)
        Me.Controls.SetChildIndex(Me.CjEditBox1, 0)
        Me.Controls.SetChildIndex(Me.CjLabel2, 0)
        Me.Controls.SetChildIndex(Me.texXxkPackTime, 0)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CjEditBox1 As dllLihe_cj.cjEditBox
    Friend WithEvents xxkmc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xxklj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CjLabel2 As dllLihe_cj.cjLabel
    Friend WithEvents texXxkPackTime As dllLihe_cj.cjTextBox
End Class
