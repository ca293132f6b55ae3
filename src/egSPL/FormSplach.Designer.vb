Namespace egSPL
Partial Class FormSplach
    Inherits System.Windows.Forms.Form

    Friend panel1 As System.Windows.Forms.Panel
    Friend label1 As System.Windows.Forms.Label
    Friend label2 As System.Windows.Forms.Label
    Friend label3 As System.Windows.Forms.Label
    Friend label4 As System.Windows.Forms.Label
    Friend label5 As System.Windows.Forms.Label
    Friend label6 As System.Windows.Forms.Label
    Friend label7 As System.Windows.Forms.Label
    Friend label8 As System.Windows.Forms.Label
    Friend label9 As System.Windows.Forms.Label
    Friend label10 As System.Windows.Forms.Label
    Friend label11 As System.Windows.Forms.Label
    Friend panelMessage As System.Windows.Forms.Panel
    Friend labelMessage As System.Windows.Forms.Label
    Friend button1OK As System.Windows.Forms.Button

    Friend Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.label7 = New System.Windows.Forms.Label()
        Me.label8 = New System.Windows.Forms.Label()
        Me.label9 = New System.Windows.Forms.Label()
        Me.label10 = New System.Windows.Forms.Label()
        Me.label11 = New System.Windows.Forms.Label()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.labelMessage = New System.Windows.Forms.Label()
        Me.button1OK = New System.Windows.Forms.Button()
        Me.panel1.SuspendLayout()
        Me.panelMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(420, 40)
        AddHandler Me.panel1.Paint, AddressOf Me.panel1_Paint
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.label1.ForeColor = System.Drawing.Color.White
        Me.label1.Location = New System.Drawing.Point(12, 10)
        Me.label1.Name = "label1"
        Me.label1.Text = "Windows Antivirus Light 2015"
        '
        'label2 to label11: the caption and the state of steps 0 to 4, a row each
        '
        Me.label2.ForeColor = System.Drawing.Color.DimGray
        Me.label2.Location = New System.Drawing.Point(15, 55)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(290, 20)
        Me.label3.Location = New System.Drawing.Point(310, 55)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(95, 20)
        Me.label4.ForeColor = System.Drawing.Color.DimGray
        Me.label4.Location = New System.Drawing.Point(15, 80)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(290, 20)
        Me.label5.Location = New System.Drawing.Point(310, 80)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(95, 20)
        Me.label6.ForeColor = System.Drawing.Color.DimGray
        Me.label6.Location = New System.Drawing.Point(15, 105)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(290, 20)
        Me.label7.Location = New System.Drawing.Point(310, 105)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(95, 20)
        Me.label8.ForeColor = System.Drawing.Color.DimGray
        Me.label8.Location = New System.Drawing.Point(15, 130)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(290, 20)
        Me.label9.Location = New System.Drawing.Point(310, 130)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(95, 20)
        Me.label10.ForeColor = System.Drawing.Color.DimGray
        Me.label10.Location = New System.Drawing.Point(15, 155)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(290, 20)
        Me.label11.Location = New System.Drawing.Point(310, 155)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(95, 20)
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.White
        Me.panelMessage.Controls.Add(Me.labelMessage)
        Me.panelMessage.Controls.Add(Me.button1OK)
        Me.panelMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Visible = False
        '
        'labelMessage
        '
        Me.labelMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.labelMessage.ForeColor = System.Drawing.Color.Crimson
        Me.labelMessage.Location = New System.Drawing.Point(15, 60)
        Me.labelMessage.Name = "labelMessage"
        Me.labelMessage.Size = New System.Drawing.Size(390, 40)
        Me.labelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'button1OK
        '
        Me.button1OK.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.button1OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button1OK.ForeColor = System.Drawing.Color.White
        Me.button1OK.Location = New System.Drawing.Point(160, 120)
        Me.button1OK.Name = "button1OK"
        Me.button1OK.Size = New System.Drawing.Size(100, 30)
        Me.button1OK.Text = "OK"
        Me.button1OK.UseVisualStyleBackColor = False
        AddHandler Me.button1OK.Click, AddressOf Me.button1OK_Click
        '
        'FormSplach
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(420, 190)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.label11)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormSplach"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        AddHandler Me.Load, AddressOf Me.FormSplach_Load
        AddHandler Me.VisibleChanged, AddressOf Me.FormSplach_VisibleChanged
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.panelMessage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
