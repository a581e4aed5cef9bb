<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmZC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmZC))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtZCM = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblTip = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PicPasteJQM = New System.Windows.Forms.PictureBox()
        Me.PicLogin = New System.Windows.Forms.PictureBox()
        Me.TxtJQM = New System.Windows.Forms.TextBox()
        Me.lblJQM = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSBM2 = New System.Windows.Forms.Label()
        Me.txtSBM2 = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PicPasteJQM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(83, 162)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 46)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "生成"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "机器码："
        '
        'TxtZCM
        '
        Me.TxtZCM.Location = New System.Drawing.Point(83, 46)
        Me.TxtZCM.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TxtZCM.Multiline = True
        Me.TxtZCM.Name = "TxtZCM"
        Me.TxtZCM.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtZCM.Size = New System.Drawing.Size(252, 58)
        Me.TxtZCM.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 49)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "注册码："
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(227, 162)
        Me.Button2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(106, 46)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "关闭"
        Me.ToolTip1.SetToolTip(Me.Button2, "关闭此窗口")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(368, 254)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblTip)
        Me.TabPage1.Location = New System.Drawing.Point(4, 31)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Size = New System.Drawing.Size(360, 219)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "提示"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lblTip
        '
        Me.lblTip.Location = New System.Drawing.Point(25, 26)
        Me.lblTip.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(313, 168)
        Me.lblTip.TabIndex = 7
        Me.lblTip.Text = "提示"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtSBM2)
        Me.TabPage2.Controls.Add(Me.lblSBM2)
        Me.TabPage2.Controls.Add(Me.PicPasteJQM)
        Me.TabPage2.Controls.Add(Me.PicLogin)
        Me.TabPage2.Controls.Add(Me.TxtJQM)
        Me.TabPage2.Controls.Add(Me.lblJQM)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.TxtZCM)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 31)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage2.Size = New System.Drawing.Size(360, 219)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "注册"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PicPasteJQM
        '
        Me.PicPasteJQM.Image = CType(resources.GetObject("PicPasteJQM.Image"), System.Drawing.Image)
        Me.PicPasteJQM.Location = New System.Drawing.Point(306, 6)
        Me.PicPasteJQM.Name = "PicPasteJQM"
        Me.PicPasteJQM.Size = New System.Drawing.Size(30, 27)
        Me.PicPasteJQM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPasteJQM.TabIndex = 17
        Me.PicPasteJQM.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicPasteJQM, "贴入您用户的机器码！")
        '
        'PicLogin
        '
        Me.PicLogin.Image = CType(resources.GetObject("PicLogin.Image"), System.Drawing.Image)
        Me.PicLogin.Location = New System.Drawing.Point(48, 70)
        Me.PicLogin.Name = "PicLogin"
        Me.PicLogin.Size = New System.Drawing.Size(30, 27)
        Me.PicLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogin.TabIndex = 16
        Me.PicLogin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicLogin, "贴入！")
        '
        'TxtJQM
        '
        Me.TxtJQM.Location = New System.Drawing.Point(83, 6)
        Me.TxtJQM.Name = "TxtJQM"
        Me.TxtJQM.Size = New System.Drawing.Size(217, 28)
        Me.TxtJQM.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.TxtJQM, "请输入您用户的机器码")
        '
        'lblJQM
        '
        Me.lblJQM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJQM.Location = New System.Drawing.Point(83, 8)
        Me.lblJQM.Name = "lblJQM"
        Me.lblJQM.Size = New System.Drawing.Size(253, 23)
        Me.lblJQM.TabIndex = 6
        Me.lblJQM.Text = "Label3"
        Me.ToolTip1.SetToolTip(Me.lblJQM, "点击复制")
        '
        'lblSBM2
        '
        Me.lblSBM2.AutoSize = True
        Me.lblSBM2.Location = New System.Drawing.Point(16, 125)
        Me.lblSBM2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSBM2.Name = "lblSBM2"
        Me.lblSBM2.Size = New System.Drawing.Size(116, 18)
        Me.lblSBM2.TabIndex = 18
        Me.lblSBM2.Text = "软件识别码："
        '
        'txtSBM2
        '
        Me.txtSBM2.Location = New System.Drawing.Point(119, 122)
        Me.txtSBM2.Name = "txtSBM2"
        Me.txtSBM2.Size = New System.Drawing.Size(214, 28)
        Me.txtSBM2.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtSBM2, "为验证您是软件发布人，请输入该软件的识别码，" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "此码系封装时" & _
        "自动生成，已提醒您记住！")
        '
        'FrmZC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 256)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmZC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmZC"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PicPasteJQM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtZCM As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblJQM As System.Windows.Forms.Label
    Friend WithEvents TxtJQM As System.Windows.Forms.TextBox
    Friend WithEvents PicLogin As System.Windows.Forms.PictureBox
    Friend WithEvents PicPasteJQM As System.Windows.Forms.PictureBox
    Friend WithEvents txtSBM2 As System.Windows.Forms.TextBox
    Friend WithEvents lblSBM2 As System.Windows.Forms.Label
End Class
