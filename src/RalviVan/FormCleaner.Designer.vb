Namespace RalviVan
Partial Class FormCleaner
    Inherits System.Windows.Forms.Form

    Friend label1 As System.Windows.Forms.Label
    Friend checkBoxCookies As System.Windows.Forms.CheckBox
    Friend checkBox2Recycl As System.Windows.Forms.CheckBox
    Friend checkBoxHistory As System.Windows.Forms.CheckBox
    Friend checkBoxTemporary As System.Windows.Forms.CheckBox
    Friend checkBoxICache As System.Windows.Forms.CheckBox
    Friend checkBoxError As System.Windows.Forms.CheckBox
    Friend checkBoxDump As System.Windows.Forms.CheckBox
    Friend groupBox1 As System.Windows.Forms.GroupBox
    Friend checkBoxRecent As System.Windows.Forms.CheckBox
    Friend progressBar1 As System.Windows.Forms.ProgressBar
    Friend label2 As System.Windows.Forms.Label
    Friend button1CL As System.Windows.Forms.Button
    Friend textBox1 As System.Windows.Forms.TextBox
    Friend label3 As System.Windows.Forms.Label
    Friend label4 As System.Windows.Forms.Label
    Friend TotalCountLabel As System.Windows.Forms.Label
    Friend ProcessedCountLabel As System.Windows.Forms.Label
    Friend panel1 As System.Windows.Forms.Panel

    Friend Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.checkBoxCookies = New System.Windows.Forms.CheckBox()
        Me.checkBox2Recycl = New System.Windows.Forms.CheckBox()
        Me.checkBoxHistory = New System.Windows.Forms.CheckBox()
        Me.checkBoxTemporary = New System.Windows.Forms.CheckBox()
        Me.checkBoxICache = New System.Windows.Forms.CheckBox()
        Me.checkBoxError = New System.Windows.Forms.CheckBox()
        Me.checkBoxDump = New System.Windows.Forms.CheckBox()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.checkBoxRecent = New System.Windows.Forms.CheckBox()
        Me.progressBar1 = New System.Windows.Forms.ProgressBar()
        Me.label2 = New System.Windows.Forms.Label()
        Me.button1CL = New System.Windows.Forms.Button()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.TotalCountLabel = New System.Windows.Forms.Label()
        Me.ProcessedCountLabel = New System.Windows.Forms.Label()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.groupBox1.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.ForeColor = System.Drawing.Color.DimGray
        Me.label1.Location = New System.Drawing.Point(15, 14)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(287, 25)
        Me.label1.TabIndex = 0
        Me.label1.Text = "SELRATOR S7 System cleaner "
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'checkBoxCookies
        '
        Me.checkBoxCookies.AutoSize = True
        Me.checkBoxCookies.Location = New System.Drawing.Point(18, 49)
        Me.checkBoxCookies.Name = "checkBoxCookies"
        Me.checkBoxCookies.Size = New System.Drawing.Size(64, 17)
        Me.checkBoxCookies.TabIndex = 1
        Me.checkBoxCookies.Text = "Cookies"
        Me.checkBoxCookies.UseVisualStyleBackColor = True
        '
        'checkBox2Recycl
        '
        Me.checkBox2Recycl.AutoSize = True
        Me.checkBox2Recycl.Location = New System.Drawing.Point(254, 49)
        Me.checkBox2Recycl.Name = "checkBox2Recycl"
        Me.checkBox2Recycl.Size = New System.Drawing.Size(83, 17)
        Me.checkBox2Recycl.TabIndex = 2
        Me.checkBox2Recycl.Text = "Recycle Bin"
        Me.checkBox2Recycl.UseVisualStyleBackColor = True
        '
        'checkBoxHistory
        '
        Me.checkBoxHistory.AutoSize = True
        Me.checkBoxHistory.Location = New System.Drawing.Point(141, 49)
        Me.checkBoxHistory.Name = "checkBoxHistory"
        Me.checkBoxHistory.Size = New System.Drawing.Size(82, 17)
        Me.checkBoxHistory.TabIndex = 3
        Me.checkBoxHistory.Text = "History Files"
        Me.checkBoxHistory.UseVisualStyleBackColor = True
        '
        'checkBoxTemporary
        '
        Me.checkBoxTemporary.AutoSize = True
        Me.checkBoxTemporary.Location = New System.Drawing.Point(254, 26)
        Me.checkBoxTemporary.Name = "checkBoxTemporary"
        Me.checkBoxTemporary.Size = New System.Drawing.Size(76, 17)
        Me.checkBoxTemporary.TabIndex = 4
        Me.checkBoxTemporary.Text = "Temporary"
        Me.checkBoxTemporary.UseVisualStyleBackColor = True
        '
        'checkBoxICache
        '
        Me.checkBoxICache.AutoSize = True
        Me.checkBoxICache.Location = New System.Drawing.Point(18, 26)
        Me.checkBoxICache.Name = "checkBoxICache"
        Me.checkBoxICache.Size = New System.Drawing.Size(96, 17)
        Me.checkBoxICache.TabIndex = 5
        Me.checkBoxICache.Text = "Internet Cache"
        Me.checkBoxICache.UseVisualStyleBackColor = True
        '
        'checkBoxError
        '
        Me.checkBoxError.AutoSize = True
        Me.checkBoxError.Location = New System.Drawing.Point(381, 26)
        Me.checkBoxError.Name = "checkBoxError"
        Me.checkBoxError.Size = New System.Drawing.Size(97, 17)
        Me.checkBoxError.TabIndex = 6
        Me.checkBoxError.Text = "Error Reporting"
        Me.checkBoxError.UseVisualStyleBackColor = True
        '
        'checkBoxDump
        '
        Me.checkBoxDump.AutoSize = True
        Me.checkBoxDump.Location = New System.Drawing.Point(381, 49)
        Me.checkBoxDump.Name = "checkBoxDump"
        Me.checkBoxDump.Size = New System.Drawing.Size(118, 17)
        Me.checkBoxDump.TabIndex = 7
        Me.checkBoxDump.Text = "Memory Dump Files"
        Me.checkBoxDump.UseVisualStyleBackColor = True
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.checkBoxRecent)
        Me.groupBox1.Controls.Add(Me.checkBoxICache)
        Me.groupBox1.Controls.Add(Me.checkBoxDump)
        Me.groupBox1.Controls.Add(Me.checkBoxCookies)
        Me.groupBox1.Controls.Add(Me.checkBoxError)
        Me.groupBox1.Controls.Add(Me.checkBoxTemporary)
        Me.groupBox1.Controls.Add(Me.checkBox2Recycl)
        Me.groupBox1.Controls.Add(Me.checkBoxHistory)
        Me.groupBox1.Location = New System.Drawing.Point(26, 59)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(523, 82)
        Me.groupBox1.TabIndex = 8
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Удаляет файл без возможности восстановления"
        '
        'checkBoxRecent
        '
        Me.checkBoxRecent.AutoSize = True
        Me.checkBoxRecent.Location = New System.Drawing.Point(141, 26)
        Me.checkBoxRecent.Name = "checkBoxRecent"
        Me.checkBoxRecent.Size = New System.Drawing.Size(61, 17)
        Me.checkBoxRecent.TabIndex = 8
        Me.checkBoxRecent.Text = "Recent"
        Me.checkBoxRecent.UseVisualStyleBackColor = True
        '
        'progressBar1
        '
        Me.progressBar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.progressBar1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.progressBar1.Location = New System.Drawing.Point(26, 182)
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(523, 16)
        Me.progressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progressBar1.TabIndex = 9
        '
        'label2
        '
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.label2.Location = New System.Drawing.Point(26, 144)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(523, 35)
        Me.label2.TabIndex = 10
        Me.label2.Text = "N\A"
        '
        'button1CL
        '
        Me.button1CL.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.button1CL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button1CL.ForeColor = System.Drawing.Color.White
        Me.button1CL.Location = New System.Drawing.Point(395, 364)
        Me.button1CL.Name = "button1CL"
        Me.button1CL.Size = New System.Drawing.Size(154, 32)
        Me.button1CL.TabIndex = 11
        Me.button1CL.Text = "Start Now "
        Me.button1CL.UseVisualStyleBackColor = False
        AddHandler Me.button1CL.Click, AddressOf Me.button1CL_Click
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(26, 220)
        Me.textBox1.Multiline = True
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textBox1.Size = New System.Drawing.Size(523, 138)
        Me.textBox1.TabIndex = 12
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(26, 201)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(27, 13)
        Me.label3.TabIndex = 13
        Me.label3.Text = "N\A"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label4.ForeColor = System.Drawing.Color.Red
        Me.label4.Location = New System.Drawing.Point(26, 373)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(179, 16)
        Me.label4.TabIndex = 14
        Me.label4.Text = "Please close all application !"
        '
        'TotalCountLabel
        '
        Me.TotalCountLabel.AutoSize = True
        Me.TotalCountLabel.Location = New System.Drawing.Point(256, 376)
        Me.TotalCountLabel.Name = "TotalCountLabel"
        Me.TotalCountLabel.Size = New System.Drawing.Size(13, 13)
        Me.TotalCountLabel.TabIndex = 15
        Me.TotalCountLabel.Text = "0"
        Me.TotalCountLabel.Visible = False
        '
        'ProcessedCountLabel
        '
        Me.ProcessedCountLabel.AutoSize = True
        Me.ProcessedCountLabel.Location = New System.Drawing.Point(289, 376)
        Me.ProcessedCountLabel.Name = "ProcessedCountLabel"
        Me.ProcessedCountLabel.Size = New System.Drawing.Size(13, 13)
        Me.ProcessedCountLabel.TabIndex = 16
        Me.ProcessedCountLabel.Text = "0"
        Me.ProcessedCountLabel.Visible = False
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(575, 53)
        Me.panel1.TabIndex = 17
        AddHandler Me.panel1.Paint, AddressOf Me.panel1_Paint
        '
        'FormCleaner
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(575, 408)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.ProcessedCountLabel)
        Me.Controls.Add(Me.TotalCountLabel)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.button1CL)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.progressBar1)
        Me.Controls.Add(Me.groupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormCleaner"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SELRATOR S7 Clieaner"
        AddHandler Me.FormClosing, AddressOf Me.Form1_FormClosing
        AddHandler Me.Load, AddressOf Me.Form1_Load
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
