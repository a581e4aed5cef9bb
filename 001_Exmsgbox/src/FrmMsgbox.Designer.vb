<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMsgbox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMsgbox))
        Me.PicIcon = New System.Windows.Forms.PictureBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDJS = New System.Windows.Forms.Label()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PicIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicIcon
        '
        Me.PicIcon.Location = New System.Drawing.Point(17, 12)
        Me.PicIcon.Name = "PicIcon"
        Me.PicIcon.Size = New System.Drawing.Size(64, 64)
        Me.PicIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicIcon.TabIndex = 0
        Me.PicIcon.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.lblInfo.Location = New System.Drawing.Point(101, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(429, 138)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "Label1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "i01.png")
        Me.ImageList1.Images.SetKeyName(1, "i02.png")
        Me.ImageList1.Images.SetKeyName(2, "i03.png")
        '
        'CmdOK
        '
        Me.CmdOK.Font = New System.Drawing.Font("黑体", 9.0!)
        Me.CmdOK.Location = New System.Drawing.Point(419, 182)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(111, 48)
        Me.CmdOK.TabIndex = 2
        Me.CmdOK.Text = "【确定】"
        Me.ToolTip1.SetToolTip(Me.CmdOK, "关闭本提示窗口")
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'lblDJS
        '
        Me.lblDJS.AutoSize = True
        Me.lblDJS.ForeColor = System.Drawing.Color.Gray
        Me.lblDJS.Location = New System.Drawing.Point(101, 197)
        Me.lblDJS.Name = "lblDJS"
        Me.lblDJS.Size = New System.Drawing.Size(215, 18)
        Me.lblDJS.TabIndex = 3
        Me.lblDJS.Text = "此窗口将于3秒后自动关闭"
        Me.ToolTip1.SetToolTip(Me.lblDJS, "点击停止倒计时")
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.ForeColor = System.Drawing.Color.Blue
        Me.lblURL.Location = New System.Drawing.Point(101, 163)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(260, 18)
        Me.lblURL.TabIndex = 4
        Me.lblURL.Text = "http://www.msgtool.example/smp/"
        Me.ToolTip1.SetToolTip(Me.lblURL, "点击访问")
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'FrmMsgbox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 249)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.lblDJS)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.PicIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMsgbox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "title"
        Me.TopMost = True
        CType(Me.PicIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblDJS As System.Windows.Forms.Label
    Friend WithEvents lblURL As System.Windows.Forms.Label

End Class
