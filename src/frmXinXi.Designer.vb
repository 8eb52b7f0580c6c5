Partial Class frmXinXi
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

    Friend WithEvents lbXinXi As System.Windows.Forms.Label
    Friend WithEvents btQuXiao As System.Windows.Forms.Button
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbXinXi = New System.Windows.Forms.Label()
        Me.btQuXiao = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbXinXi
        '
        Me.lbXinXi.Location = New System.Drawing.Point(16, 16)
        Me.lbXinXi.Name = "lbXinXi"
        Me.lbXinXi.Size = New System.Drawing.Size(400, 120)
        Me.lbXinXi.TabIndex = 0
        Me.lbXinXi.Text = "本工具检查部门、存货分类、地区分类、供应商分类、结算方式、科目、客户分类、收发类别" & _
            "八类基本档案的编码级次：把级次表（GradeDef）中的级次表值、信息表（accInformation）中的信息表值，" & _
            "与档案中实际使用的编码长度算出的计算值相比较，列出不一致的档案。" & vbCrLf & vbCrLf & _
            "修 复：把计算值写入级次表和信息表（科目编码级次在信息表中每位后加逗号，如 4,2,2）。" & vbCrLf & _
            "刷 新：重新检查并列出。"
        '
        'btQuXiao
        '
        Me.btQuXiao.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btQuXiao.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btQuXiao.Location = New System.Drawing.Point(176, 144)
        Me.btQuXiao.Name = "btQuXiao"
        Me.btQuXiao.Size = New System.Drawing.Size(80, 24)
        Me.btQuXiao.TabIndex = 1
        Me.btQuXiao.Text = "关 闭(&X)"
        '
        'frmXinXi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btQuXiao
        Me.ClientSize = New System.Drawing.Size(432, 176)
        Me.Controls.Add(Me.lbXinXi)
        Me.Controls.Add(Me.btQuXiao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXinXi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
