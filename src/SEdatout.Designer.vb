<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SEdatout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SEdatout))
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.type_txt = New System.Windows.Forms.RadioButton
        Me.type_xls = New System.Windows.Forms.RadioButton
        Me.Out_ok = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(4, 6)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(189, 316)
        Me.ListBox1.TabIndex = 0
        '
        'type_txt
        '
        Me.type_txt.AutoSize = True
        Me.type_txt.Checked = True
        Me.type_txt.Location = New System.Drawing.Point(6, 336)
        Me.type_txt.Name = "type_txt"
        Me.type_txt.Size = New System.Drawing.Size(47, 16)
        Me.type_txt.TabIndex = 1
        Me.type_txt.TabStop = True
        Me.type_txt.Text = "文本"
        Me.type_txt.UseVisualStyleBackColor = True
        '
        'type_xls
        '
        Me.type_xls.AutoSize = True
        Me.type_xls.Location = New System.Drawing.Point(59, 336)
        Me.type_xls.Name = "type_xls"
        Me.type_xls.Size = New System.Drawing.Size(53, 16)
        Me.type_xls.TabIndex = 2
        Me.type_xls.Text = "Excel"
        Me.type_xls.UseVisualStyleBackColor = True
        '
        'Out_ok
        '
        Me.Out_ok.Location = New System.Drawing.Point(132, 333)
        Me.Out_ok.Name = "Out_ok"
        Me.Out_ok.Size = New System.Drawing.Size(61, 22)
        Me.Out_ok.TabIndex = 3
        Me.Out_ok.Text = "导出数据"
        Me.Out_ok.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(200, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(180, 315)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(202, 335)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(178, 19)
        Me.ProgressBar1.TabIndex = 5
        '
        'SEdatout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 365)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Out_ok)
        Me.Controls.Add(Me.type_xls)
        Me.Controls.Add(Me.type_txt)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SEdatout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "整理导出"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents type_txt As System.Windows.Forms.RadioButton
    Friend WithEvents type_xls As System.Windows.Forms.RadioButton
    Friend WithEvents Out_ok As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
