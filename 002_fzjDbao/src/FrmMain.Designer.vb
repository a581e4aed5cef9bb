<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PicPC = New System.Windows.Forms.PictureBox()
        Me.CmdZC = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicPC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PicPC)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "指定电脑/留言对方"
        '
        'PicPC
        '
        Me.PicPC.BackColor = System.Drawing.Color.White
        Me.PicPC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicPC.Location = New System.Drawing.Point(76, 30)
        Me.PicPC.Name = "PicPC"
        Me.PicPC.Size = New System.Drawing.Size(48, 48)
        Me.PicPC.TabIndex = 0
        Me.PicPC.TabStop = False
        '
        'CmdZC
        '
        Me.CmdZC.Location = New System.Drawing.Point(12, 124)
        Me.CmdZC.Name = "CmdZC"
        Me.CmdZC.Size = New System.Drawing.Size(200, 40)
        Me.CmdZC.TabIndex = 1
        Me.CmdZC.Text = "注册"
        Me.CmdZC.UseVisualStyleBackColor = True
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 176)
        Me.Controls.Add(Me.CmdZC)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fzjDbao"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicPC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PicPC As System.Windows.Forms.PictureBox
    Friend WithEvents CmdZC As System.Windows.Forms.Button
End Class
