Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowShare
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShowShare))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.zongyongjin = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtGetCash = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lbBase = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lbMoneyNow = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Labelyinjian = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(21, 54)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(629, 283)
        Me.DataGridView1.TabIndex = 0
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(494, 357)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(75, 23)
        Me.btnUp.TabIndex = 1
        Me.btnUp.Text = "上一页"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(575, 357)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(75, 23)
        Me.btnDown.TabIndex = 2
        Me.btnDown.Text = "下一页"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(36, 357)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "引荐会员列表"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(469, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 12)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "×提取系数(?)"
        '
        'zongyongjin
        '
        Me.zongyongjin.AutoSize = True
        Me.zongyongjin.ForeColor = System.Drawing.Color.Red
        Me.zongyongjin.Location = New System.Drawing.Point(75, 14)
        Me.zongyongjin.Name = "zongyongjin"
        Me.zongyongjin.Size = New System.Drawing.Size(11, 12)
        Me.zongyongjin.TabIndex = 53
        Me.zongyongjin.Text = "0"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(19, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 52
        Me.Label26.Text = "奖励总额"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(558, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(92, 23)
        Me.Button2.TabIndex = 51
        Me.Button2.Text = "提至帐户余额"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(452, 14)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(17, 12)
        Me.Label25.TabIndex = 50
        Me.Label25.Text = "元"
        '
        'txtGetCash
        '
        Me.txtGetCash.AcceptsReturn = True
        Me.txtGetCash.BackColor = System.Drawing.SystemColors.Window
        Me.txtGetCash.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGetCash.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGetCash.Location = New System.Drawing.Point(395, 10)
        Me.txtGetCash.MaxLength = 0
        Me.txtGetCash.Name = "txtGetCash"
        Me.txtGetCash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGetCash.Size = New System.Drawing.Size(53, 21)
        Me.txtGetCash.TabIndex = 49
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(337, 14)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 12)
        Me.Label24.TabIndex = 48
        Me.Label24.Text = "您可提取"
        '
        'lbBase
        '
        Me.lbBase.AutoSize = True
        Me.lbBase.ForeColor = System.Drawing.Color.Red
        Me.lbBase.Location = New System.Drawing.Point(321, 13)
        Me.lbBase.Name = "lbBase"
        Me.lbBase.Size = New System.Drawing.Size(11, 12)
        Me.lbBase.TabIndex = 47
        Me.lbBase.Text = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(230, 13)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 12)
        Me.Label21.TabIndex = 46
        Me.Label21.Text = "元，提取系数为"
        '
        'lbMoneyNow
        '
        Me.lbMoneyNow.AutoSize = True
        Me.lbMoneyNow.ForeColor = System.Drawing.Color.Red
        Me.lbMoneyNow.Location = New System.Drawing.Point(196, 13)
        Me.lbMoneyNow.Name = "lbMoneyNow"
        Me.lbMoneyNow.Size = New System.Drawing.Size(11, 12)
        Me.lbMoneyNow.TabIndex = 45
        Me.lbMoneyNow.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(115, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "元，奖励余额"
        '
        'Labelyinjian
        '
        Me.Labelyinjian.AutoSize = True
        Me.Labelyinjian.Location = New System.Drawing.Point(182, 362)
        Me.Labelyinjian.Name = "Labelyinjian"
        Me.Labelyinjian.Size = New System.Drawing.Size(41, 12)
        Me.Labelyinjian.TabIndex = 55
        Me.Labelyinjian.Text = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(433, 358)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(17, 21)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        '
        'ShowShare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(671, 392)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Labelyinjian)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.zongyongjin)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtGetCash)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.lbBase)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.lbMoneyNow)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "ShowShare"
        Me.Text = "分享奖励明细"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents zongyongjin As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents txtGetCash As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lbBase As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lbMoneyNow As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Labelyinjian As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
