<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SElogin
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SElogin))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.reg_an = New System.Windows.Forms.Button
        Me.login_an = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.login_p = New System.Windows.Forms.TextBox
        Me.login_u = New System.Windows.Forms.TextBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.reg_u = New System.Windows.Forms.TextBox
        Me.reg_p = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.reg_e = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.reg_c = New System.Windows.Forms.Button
        Me.reg_go = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-2, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 129)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'reg_an
        '
        Me.reg_an.Location = New System.Drawing.Point(106, 84)
        Me.reg_an.Name = "reg_an"
        Me.reg_an.Size = New System.Drawing.Size(59, 23)
        Me.reg_an.TabIndex = 4
        Me.reg_an.Text = "注 册"
        Me.reg_an.UseVisualStyleBackColor = True
        '
        'login_an
        '
        Me.login_an.Location = New System.Drawing.Point(171, 84)
        Me.login_an.Name = "login_an"
        Me.login_an.Size = New System.Drawing.Size(59, 23)
        Me.login_an.TabIndex = 3
        Me.login_an.Text = "登 录"
        Me.login_an.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(97, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "密 码："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(97, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "用 户："
        '
        'login_p
        '
        Me.login_p.Location = New System.Drawing.Point(148, 47)
        Me.login_p.Name = "login_p"
        Me.login_p.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.login_p.Size = New System.Drawing.Size(90, 21)
        Me.login_p.TabIndex = 2
        '
        'login_u
        '
        Me.login_u.Location = New System.Drawing.Point(148, 16)
        Me.login_u.Name = "login_u"
        Me.login_u.Size = New System.Drawing.Size(90, 21)
        Me.login_u.TabIndex = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(-2, 129)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(266, 2)
        Me.PictureBox2.TabIndex = 11
        Me.PictureBox2.TabStop = False
        '
        'reg_u
        '
        Me.reg_u.Location = New System.Drawing.Point(61, 146)
        Me.reg_u.Name = "reg_u"
        Me.reg_u.Size = New System.Drawing.Size(104, 21)
        Me.reg_u.TabIndex = 5
        '
        'reg_p
        '
        Me.reg_p.Location = New System.Drawing.Point(61, 176)
        Me.reg_p.Name = "reg_p"
        Me.reg_p.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.reg_p.Size = New System.Drawing.Size(104, 21)
        Me.reg_p.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "用 户：                   请使用字母"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 179)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "密 码：                   字母与数据组合"
        '
        'reg_e
        '
        Me.reg_e.Location = New System.Drawing.Point(61, 206)
        Me.reg_e.Name = "reg_e"
        Me.reg_e.Size = New System.Drawing.Size(104, 21)
        Me.reg_e.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 209)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(245, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "邮 箱：                   请使用有效邮箱"
        '
        'reg_c
        '
        Me.reg_c.Location = New System.Drawing.Point(61, 239)
        Me.reg_c.Name = "reg_c"
        Me.reg_c.Size = New System.Drawing.Size(59, 23)
        Me.reg_c.TabIndex = 9
        Me.reg_c.Text = "返 回"
        Me.reg_c.UseVisualStyleBackColor = True
        '
        'reg_go
        '
        Me.reg_go.Location = New System.Drawing.Point(126, 239)
        Me.reg_go.Name = "reg_go"
        Me.reg_go.Size = New System.Drawing.Size(59, 23)
        Me.reg_go.TabIndex = 8
        Me.reg_go.Text = "提 交"
        Me.reg_go.UseVisualStyleBackColor = True
        '
        'SElogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(260, 277)
        Me.Controls.Add(Me.reg_go)
        Me.Controls.Add(Me.reg_c)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.reg_an)
        Me.Controls.Add(Me.login_an)
        Me.Controls.Add(Me.reg_e)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.reg_p)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.reg_u)
        Me.Controls.Add(Me.login_p)
        Me.Controls.Add(Me.login_u)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SElogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Email"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents reg_an As System.Windows.Forms.Button
    Friend WithEvents login_an As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents login_p As System.Windows.Forms.TextBox
    Friend WithEvents login_u As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents reg_u As System.Windows.Forms.TextBox
    Friend WithEvents reg_p As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents reg_e As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents reg_c As System.Windows.Forms.Button
    Friend WithEvents reg_go As System.Windows.Forms.Button

End Class
