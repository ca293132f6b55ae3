Namespace egFileBlck
Partial Class FormBlockFile
    Inherits System.Windows.Forms.Form

    Friend panel1 As System.Windows.Forms.Panel
    Friend label1 As System.Windows.Forms.Label
    Friend textBox1 As System.Windows.Forms.TextBox
    Friend button1Browse As System.Windows.Forms.Button
    Friend button1Block As System.Windows.Forms.Button
    Friend button2Unblock As System.Windows.Forms.Button
    Friend label2 As System.Windows.Forms.Label
    Friend openFileDialog1 As System.Windows.Forms.OpenFileDialog

    Friend Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.button1Browse = New System.Windows.Forms.Button()
        Me.button1Block = New System.Windows.Forms.Button()
        Me.button2Unblock = New System.Windows.Forms.Button()
        Me.label2 = New System.Windows.Forms.Label()
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(500, 50)
        AddHandler Me.panel1.Paint, AddressOf Me.panel1_Paint
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.label1.ForeColor = System.Drawing.Color.DimGray
        Me.label1.Location = New System.Drawing.Point(12, 15)
        Me.label1.Name = "label1"
        Me.label1.Text = "Selrator S7 Block File"
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(12, 70)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(430, 20)
        '
        'button1Browse
        '
        Me.button1Browse.Location = New System.Drawing.Point(450, 68)
        Me.button1Browse.Name = "button1Browse"
        Me.button1Browse.Size = New System.Drawing.Size(38, 23)
        Me.button1Browse.Text = "..."
        AddHandler Me.button1Browse.Click, AddressOf Me.button1Browse_Click
        '
        'button1Block
        '
        Me.button1Block.BackColor = System.Drawing.Color.Gainsboro
        Me.button1Block.Location = New System.Drawing.Point(12, 105)
        Me.button1Block.Name = "button1Block"
        Me.button1Block.Size = New System.Drawing.Size(100, 23)
        Me.button1Block.Text = "Block"
        Me.button1Block.UseVisualStyleBackColor = False
        AddHandler Me.button1Block.Click, AddressOf Me.button1Block_Click
        '
        'button2Unblock
        '
        Me.button2Unblock.BackColor = System.Drawing.Color.Gainsboro
        Me.button2Unblock.Location = New System.Drawing.Point(120, 105)
        Me.button2Unblock.Name = "button2Unblock"
        Me.button2Unblock.Size = New System.Drawing.Size(100, 23)
        Me.button2Unblock.Text = "Unblock"
        Me.button2Unblock.UseVisualStyleBackColor = False
        AddHandler Me.button2Unblock.Click, AddressOf Me.button2Unblock_Click
        '
        'label2
        '
        Me.label2.ForeColor = System.Drawing.Color.DimGray
        Me.label2.Location = New System.Drawing.Point(12, 140)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(476, 40)
        '
        'FormBlockFile
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(500, 190)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.button2Unblock)
        Me.Controls.Add(Me.button1Block)
        Me.Controls.Add(Me.button1Browse)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormBlockFile"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Block File"
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
