<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPC))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.RD1 = New System.Windows.Forms.RadioButton()
        Me.RD2 = New System.Windows.Forms.RadioButton()
        Me.RD0 = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblWDs = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CmdOK2 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(25, 15)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(309, 158)
        Me.TextBox1.TabIndex = 0
        '
        'CmdOK
        '
        Me.CmdOK.Location = New System.Drawing.Point(349, 126)
        Me.CmdOK.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(123, 47)
        Me.CmdOK.TabIndex = 1
        Me.CmdOK.Text = "确定"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'RD1
        '
        Me.RD1.AutoSize = True
        Me.RD1.Location = New System.Drawing.Point(349, 16)
        Me.RD1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RD1.Name = "RD1"
        Me.RD1.Size = New System.Drawing.Size(105, 22)
        Me.RD1.TabIndex = 3
        Me.RD1.Text = "指定如左"
        Me.RD1.UseVisualStyleBackColor = True
        '
        'RD2
        '
        Me.RD2.AutoSize = True
        Me.RD2.Location = New System.Drawing.Point(349, 69)
        Me.RD2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RD2.Name = "RD2"
        Me.RD2.Size = New System.Drawing.Size(123, 22)
        Me.RD2.TabIndex = 4
        Me.RD2.Text = "仅当前电脑"
        Me.RD2.UseVisualStyleBackColor = True
        '
        'RD0
        '
        Me.RD0.AutoSize = True
        Me.RD0.Checked = True
        Me.RD0.Location = New System.Drawing.Point(349, 43)
        Me.RD0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RD0.Name = "RD0"
        Me.RD0.Size = New System.Drawing.Size(69, 22)
        Me.RD0.TabIndex = 5
        Me.RD0.TabStop = True
        Me.RD0.Text = "不限" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RD0.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(2, 1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(499, 223)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.RD0)
        Me.TabPage1.Controls.Add(Me.CmdOK)
        Me.TabPage1.Controls.Add(Me.RD2)
        Me.TabPage1.Controls.Add(Me.RD1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(491, 191)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "指定电脑可用"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblWDs)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.CmdOK2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(491, 191)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "给对方留言"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblWDs
        '
        Me.lblWDs.AutoSize = True
        Me.lblWDs.Location = New System.Drawing.Point(327, 96)
        Me.lblWDs.Name = "lblWDs"
        Me.lblWDs.Size = New System.Drawing.Size(17, 18)
        Me.lblWDs.TabIndex = 5
        Me.lblWDs.Text = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(327, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 79)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "给对方留言或联系方式，在您编写的软件即将到期时展现，限100字内。"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(23, 14)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(290, 161)
        Me.TextBox2.TabIndex = 2
        '
        'CmdOK2
        '
        Me.CmdOK2.Location = New System.Drawing.Point(327, 128)
        Me.CmdOK2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CmdOK2.Name = "CmdOK2"
        Me.CmdOK2.Size = New System.Drawing.Size(144, 47)
        Me.CmdOK2.TabIndex = 3
        Me.CmdOK2.Text = "确定"
        Me.CmdOK2.UseVisualStyleBackColor = True
        '
        'FrmPC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 226)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "指定电脑/留言对方"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents RD1 As System.Windows.Forms.RadioButton
    Friend WithEvents RD2 As System.Windows.Forms.RadioButton
    Friend WithEvents RD0 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CmdOK2 As System.Windows.Forms.Button
    Friend WithEvents lblWDs As System.Windows.Forms.Label
End Class
