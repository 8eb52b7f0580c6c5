Partial Class frmGongJu
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents btQuXiao As System.Windows.Forms.Button
    Friend WithEvents btQueDing As System.Windows.Forms.Button
    Friend WithEvents btHelp As System.Windows.Forms.Button
    Friend WithEvents btSHuaXin As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvJiCi As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGongJu))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.btQuXiao = New System.Windows.Forms.Button()
        Me.btQueDing = New System.Windows.Forms.Button()
        Me.btHelp = New System.Windows.Forms.Button()
        Me.btSHuaXin = New System.Windows.Forms.Button()
        Me.lvJiCi = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 8)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        '
        'lbMsg
        '
        Me.lbMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbMsg.Location = New System.Drawing.Point(8, 272)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(536, 16)
        Me.lbMsg.TabIndex = 30
        '
        'btQuXiao
        '
        Me.btQuXiao.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btQuXiao.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btQuXiao.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btQuXiao.Location = New System.Drawing.Point(288, 304)
        Me.btQuXiao.Name = "btQuXiao"
        Me.btQuXiao.Size = New System.Drawing.Size(80, 24)
        Me.btQuXiao.TabIndex = 33
        Me.btQuXiao.Text = "关 闭(&X)"
        '
        'btQueDing
        '
        Me.btQueDing.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btQueDing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btQueDing.Location = New System.Drawing.Point(176, 304)
        Me.btQueDing.Name = "btQueDing"
        Me.btQueDing.Size = New System.Drawing.Size(80, 24)
        Me.btQueDing.TabIndex = 32
        Me.btQueDing.Text = "修 复(&E)"
        '
        'btHelp
        '
        Me.btHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btHelp.Location = New System.Drawing.Point(8, 304)
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Size = New System.Drawing.Size(80, 24)
        Me.btHelp.TabIndex = 35
        Me.btHelp.Text = "帮 助(&H)"
        '
        'btSHuaXin
        '
        Me.btSHuaXin.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btSHuaXin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btSHuaXin.Location = New System.Drawing.Point(456, 304)
        Me.btSHuaXin.Name = "btSHuaXin"
        Me.btSHuaXin.Size = New System.Drawing.Size(80, 24)
        Me.btSHuaXin.TabIndex = 36
        Me.btSHuaXin.Text = "刷 新(&F)"
        '
        'lvJiCi
        '
        Me.lvJiCi.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader5, Me.ColumnHeader4})
        Me.lvJiCi.Location = New System.Drawing.Point(8, 24)
        Me.lvJiCi.Name = "lvJiCi"
        Me.lvJiCi.Size = New System.Drawing.Size(528, 224)
        Me.lvJiCi.TabIndex = 37
        Me.lvJiCi.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "名称"
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "表名"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "级次表值"
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "计算值"
        Me.ColumnHeader4.Width = 80
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvJiCi)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(544, 256)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "基本档案级次对比错误列表"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "信息表值"
        Me.ColumnHeader5.Width = 80
        '
        'frmGongJu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btQuXiao
        Me.ClientSize = New System.Drawing.Size(554, 336)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btSHuaXin)
        Me.Controls.Add(Me.btHelp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.btQuXiao)
        Me.Controls.Add(Me.btQueDing)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGongJu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "工具名称"
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
