<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListDataBase
    Inherits System.Windows.Forms.Form
#Region "Windows 窗体设计器生成的代码 "
        <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'此调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
        MdiParent = index
        index.Show()
    End Sub
		'窗体重写 dispose 以清理组件列表。
        <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(Disposing)
        End Sub
        'Windows 窗体设计器所必需的
        Private components As System.ComponentModel.IContainer
        Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Command3 As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents ListView1 As System.Windows.Forms.ListView

	'注意:  以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListDataBase))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.Command8 = New System.Windows.Forms.Button()
Me.Frame1 = New System.Windows.Forms.GroupBox()
Me.Button3 = New System.Windows.Forms.Button()
Me.TextBox1 = New System.Windows.Forms.TextBox()
Me.Button1 = New System.Windows.Forms.Button()
Me.Command1 = New System.Windows.Forms.Button()
Me.Command3 = New System.Windows.Forms.Button()
Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
Me.ListView1 = New System.Windows.Forms.ListView()
Me.Frame1.SuspendLayout()
Me.SuspendLayout()
'
'Command8
'
Me.Command8.BackColor = System.Drawing.SystemColors.Control
Me.Command8.Cursor = System.Windows.Forms.Cursors.Default
Me.Command8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.Command8.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.Command8.ForeColor = System.Drawing.SystemColors.ControlText
Me.Command8.Location = New System.Drawing.Point(119, 21)
Me.Command8.Name = "Command8"
Me.Command8.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Command8.Size = New System.Drawing.Size(97, 25)
Me.Command8.TabIndex = 12
Me.Command8.Text = "资源指引"
Me.ToolTip1.SetToolTip(Me.Command8, "原【按期刊/数据库检索】更名为【资源指引】")
Me.Command8.UseVisualStyleBackColor = False
'
'Frame1
'
Me.Frame1.BackColor = System.Drawing.SystemColors.Control
Me.Frame1.Controls.Add(Me.Button3)
Me.Frame1.Controls.Add(Me.TextBox1)
Me.Frame1.Controls.Add(Me.Button1)
Me.Frame1.Controls.Add(Me.Command8)
Me.Frame1.Controls.Add(Me.Command1)
Me.Frame1.Controls.Add(Me.Command3)
Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Frame1.Location = New System.Drawing.Point(8, 16)
Me.Frame1.Name = "Frame1"
Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Frame1.Size = New System.Drawing.Size(1401, 57)
Me.Frame1.TabIndex = 1
Me.Frame1.TabStop = False
Me.Frame1.Text = "资源接口"
'
'Button3
'
Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.Button3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.Button3.Location = New System.Drawing.Point(435, 20)
Me.Button3.Name = "Button3"
Me.Button3.Size = New System.Drawing.Size(106, 25)
Me.Button3.TabIndex = 16
Me.Button3.Text = "列表入口检索"
Me.Button3.UseVisualStyleBackColor = True
'
'TextBox1
'
Me.TextBox1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.TextBox1.ForeColor = System.Drawing.Color.DarkGray
Me.TextBox1.Location = New System.Drawing.Point(554, 21)
Me.TextBox1.Name = "TextBox1"
Me.TextBox1.Size = New System.Drawing.Size(228, 27)
Me.TextBox1.TabIndex = 15
Me.TextBox1.Text = "输入您要找的入口名，例如pubmed"
'
'Button1
'
Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.Button1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.Button1.Location = New System.Drawing.Point(17, 21)
Me.Button1.Name = "Button1"
Me.Button1.Size = New System.Drawing.Size(88, 25)
Me.Button1.TabIndex = 3
Me.Button1.Text = "记事本"
Me.Button1.UseVisualStyleBackColor = True
'
'Command1
'
Me.Command1.BackColor = System.Drawing.SystemColors.Control
Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
Me.Command1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Command1.Location = New System.Drawing.Point(311, 21)
Me.Command1.Name = "Command1"
Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Command1.Size = New System.Drawing.Size(101, 25)
Me.Command1.TabIndex = 7
Me.Command1.Text = "旧版资源列表"
Me.Command1.UseVisualStyleBackColor = False
'
'Command3
'
Me.Command3.BackColor = System.Drawing.SystemColors.Control
Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
Me.Command3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.Command3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Command3.Location = New System.Drawing.Point(828, 20)
Me.Command3.Name = "Command3"
Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Command3.Size = New System.Drawing.Size(81, 25)
Me.Command3.TabIndex = 2
Me.Command3.Text = "关闭(&C)"
Me.Command3.UseVisualStyleBackColor = False
'
'ImageList1
'
Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
Me.ImageList1.Images.SetKeyName(0, "")
'
'ListView1
'
Me.ListView1.BackColor = System.Drawing.SystemColors.Window
Me.ListView1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
Me.ListView1.ForeColor = System.Drawing.SystemColors.WindowText
Me.ListView1.HideSelection = False
Me.ListView1.LabelEdit = True
Me.ListView1.Location = New System.Drawing.Point(56, 176)
Me.ListView1.Name = "ListView1"
Me.ListView1.Size = New System.Drawing.Size(841, 345)
Me.ListView1.TabIndex = 0
Me.ListView1.UseCompatibleStateImageBehavior = False
'
'ListDataBase
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(963, 579)
Me.Controls.Add(Me.Frame1)
Me.Controls.Add(Me.ListView1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Location = New System.Drawing.Point(-8, 30)
Me.Name = "ListDataBase"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
Me.Text = "资源列表"
Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
Me.Frame1.ResumeLayout(False)
Me.Frame1.PerformLayout()
Me.ResumeLayout(False)

End Sub
	Public WithEvents Command8 As System.Windows.Forms.Button
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents Button3 As System.Windows.Forms.Button
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
#End Region
End Class
