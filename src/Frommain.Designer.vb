<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frommain
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
	Private WithEvents label3 As System.Windows.Forms.Label
	Private WithEvents label4 As System.Windows.Forms.Label
	Private WithEvents checkBox1 As System.Windows.Forms.CheckBox
	Private WithEvents label1 As System.Windows.Forms.Label
	Private WithEvents numericUpDown1 As System.Windows.Forms.NumericUpDown
	Private WithEvents label2 As System.Windows.Forms.Label
	Private WithEvents label6 As System.Windows.Forms.Label
	Private WithEvents comboBox1 As System.Windows.Forms.ComboBox
	Private WithEvents labelSum As System.Windows.Forms.Label
	Private WithEvents label5 As System.Windows.Forms.Label
	Private WithEvents labelSuccess As System.Windows.Forms.Label
	Private WithEvents textBox1 As System.Windows.Forms.TextBox
	Private WithEvents pictureBox2 As System.Windows.Forms.PictureBox
	Private WithEvents label10 As System.Windows.Forms.Label
	Private WithEvents pictureBox1 As System.Windows.Forms.PictureBox
	Private WithEvents timerScan As System.Windows.Forms.Timer

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		 If disposing Then
		  If Not (components Is Nothing) Then
		   components.Dispose()
		  End If
		 End If
		 MyBase.Dispose(disposing)
	End Sub 'Dispose

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frommain))
        Me.label3 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.checkBox1 = New System.Windows.Forms.CheckBox
        Me.label1 = New System.Windows.Forms.Label
        Me.numericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.label2 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.comboBox1 = New System.Windows.Forms.ComboBox
        Me.labelSum = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.labelSuccess = New System.Windows.Forms.Label
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.pictureBox2 = New System.Windows.Forms.PictureBox
        Me.label10 = New System.Windows.Forms.Label
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.timerScan = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(9, 83)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(81, 20)
        Me.label3.Text = "条码信息:"
        '
        'label4
        '
        Me.label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.label4.Location = New System.Drawing.Point(9, 54)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(81, 20)
        Me.label4.Text = "扫描次数："
        '
        'checkBox1
        '
        Me.checkBox1.Location = New System.Drawing.Point(2, 2)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(100, 20)
        Me.checkBox1.TabIndex = 12
        Me.checkBox1.Text = "连续扫描"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(87, 4)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(100, 20)
        Me.label1.Text = "间隔："
        '
        'numericUpDown1
        '
        Me.numericUpDown1.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numericUpDown1.Location = New System.Drawing.Point(128, 1)
        Me.numericUpDown1.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.numericUpDown1.Minimum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.numericUpDown1.Name = "numericUpDown1"
        Me.numericUpDown1.ReadOnly = True
        Me.numericUpDown1.Size = New System.Drawing.Size(55, 24)
        Me.numericUpDown1.TabIndex = 18
        Me.numericUpDown1.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(190, 4)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(38, 20)
        Me.label2.Text = "毫秒"
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(10, 29)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(100, 20)
        Me.label6.Text = "编码格式:"
        '
        'comboBox1
        '
        Me.comboBox1.Items.Add("UTF-8")
        Me.comboBox1.Items.Add("Windows-1252")
        Me.comboBox1.Items.Add("GB2312")
        Me.comboBox1.Items.Add("Unicode")
        Me.comboBox1.Location = New System.Drawing.Point(94, 26)
        Me.comboBox1.Name = "comboBox1"
        Me.comboBox1.Size = New System.Drawing.Size(128, 23)
        Me.comboBox1.TabIndex = 23
        '
        'labelSum
        '
        Me.labelSum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labelSum.Location = New System.Drawing.Point(85, 54)
        Me.labelSum.Name = "labelSum"
        Me.labelSum.Size = New System.Drawing.Size(57, 20)
        Me.labelSum.Text = "11"
        '
        'label5
        '
        Me.label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.label5.Location = New System.Drawing.Point(128, 55)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(80, 20)
        Me.label5.Text = "成功："
        '
        'labelSuccess
        '
        Me.labelSuccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labelSuccess.Location = New System.Drawing.Point(173, 54)
        Me.labelSuccess.Name = "labelSuccess"
        Me.labelSuccess.Size = New System.Drawing.Size(49, 20)
        Me.labelSuccess.Text = "label8"
        '
        'textBox1
        '
        Me.textBox1.AcceptsTab = True
        Me.textBox1.Location = New System.Drawing.Point(11, 102)
        Me.textBox1.Multiline = True
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.textBox1.Size = New System.Drawing.Size(217, 105)
        Me.textBox1.TabIndex = 30
        '
        'pictureBox2
        '
        Me.pictureBox2.Image = CType(resources.GetObject("pictureBox2.Image"), System.Drawing.Image)
        Me.pictureBox2.Location = New System.Drawing.Point(71, 213)
        Me.pictureBox2.Name = "pictureBox2"
        Me.pictureBox2.Size = New System.Drawing.Size(96, 34)
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(15, 250)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(137, 20)
        Me.label10.Text = "label10"
        '
        'pictureBox1
        '
        Me.pictureBox1.Image = CType(resources.GetObject("pictureBox1.Image"), System.Drawing.Image)
        Me.pictureBox1.Location = New System.Drawing.Point(190, 247)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(38, 20)
        '
        'Frommain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(238, 270)
        Me.Controls.Add(Me.pictureBox1)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.pictureBox2)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.labelSuccess)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.labelSum)
        Me.Controls.Add(Me.comboBox1)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.numericUpDown1)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.checkBox1)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.KeyPreview = True
        Me.Name = "Frommain"
        Me.Text = "二维条码测试"
        Me.ResumeLayout(False)

    End Sub 'InitializeComponent

End Class
