<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmchongzhi
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmchongzhi))
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.back = New System.Windows.Forms.ToolStripButton()
        Me.Bnext = New System.Windows.Forms.ToolStripButton()
        Me.refer = New System.Windows.Forms.ToolStripButton()
        Me.Bstop = New System.Windows.Forms.ToolStripButton()
        Me.seek68 = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Toolbar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Toolbar1
        '
        Me.Toolbar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.back, Me.Bnext, Me.refer, Me.Bstop, Me.seek68})
        Me.Toolbar1.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(929, 60)
        Me.Toolbar1.TabIndex = 7
        '
        'back
        '
        Me.back.AutoSize = False
        Me.back.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.back.Name = "back"
        Me.back.Size = New System.Drawing.Size(66, 57)
        Me.back.Text = "后退"
        Me.back.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Bnext
        '
        Me.Bnext.AutoSize = False
        Me.Bnext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Bnext.Name = "Bnext"
        Me.Bnext.Size = New System.Drawing.Size(66, 57)
        Me.Bnext.Text = "前进"
        Me.Bnext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'refer
        '
        Me.refer.AutoSize = False
        Me.refer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.refer.Name = "refer"
        Me.refer.Size = New System.Drawing.Size(66, 57)
        Me.refer.Text = "刷新"
        Me.refer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Bstop
        '
        Me.Bstop.AutoSize = False
        Me.Bstop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Bstop.Name = "Bstop"
        Me.Bstop.Size = New System.Drawing.Size(66, 57)
        Me.Bstop.Text = "停止"
        Me.Bstop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'seek68
        '
        Me.seek68.AutoSize = False
        Me.seek68.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.seek68.Name = "seek68"
        Me.seek68.Size = New System.Drawing.Size(66, 57)
        Me.seek68.Text = "网站首页"
        Me.seek68.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 60)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(929, 442)
        Me.WebBrowser1.TabIndex = 8
        '
        'Frmchongzhi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(929, 502)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Name = "Frmchongzhi"
        Me.Text = "充值"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Toolbar1.ResumeLayout(False)
        Me.Toolbar1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents back As System.Windows.Forms.ToolStripButton
    Public WithEvents Bnext As System.Windows.Forms.ToolStripButton
    Public WithEvents refer As System.Windows.Forms.ToolStripButton
    Public WithEvents Bstop As System.Windows.Forms.ToolStripButton
    Public WithEvents seek68 As System.Windows.Forms.ToolStripButton
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
End Class
