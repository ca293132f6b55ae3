Namespace egProcessContr
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend panel1 As System.Windows.Forms.Panel
    Friend label1 As System.Windows.Forms.Label
    Friend listView1 As System.Windows.Forms.ListView
    Friend columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend columnHeader2 As System.Windows.Forms.ColumnHeader
    Friend columnHeader3 As System.Windows.Forms.ColumnHeader
    Friend button1EndProcess As System.Windows.Forms.Button

    Friend Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.button1EndProcess = New System.Windows.Forms.Button()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(730, 50)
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
        Me.label1.Text = "Selrator S7 Process Controll"
        '
        'listView1
        '
        Me.listView1.CheckBoxes = True
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3})
        Me.listView1.FullRowSelect = True
        Me.listView1.GridLines = True
        Me.listView1.Location = New System.Drawing.Point(12, 94)
        Me.listView1.Name = "listView1"
        Me.listView1.Size = New System.Drawing.Size(706, 356)
        Me.listView1.View = System.Windows.Forms.View.Details
        Me.columnHeader1.Text = "Process Name"
        Me.columnHeader1.Width = 175
        Me.columnHeader2.Text = "ID"
        Me.columnHeader2.Width = 67
        Me.columnHeader3.Text = "File"
        Me.columnHeader3.Width = 440
        '
        'button1EndProcess
        '
        Me.button1EndProcess.BackColor = System.Drawing.Color.Gainsboro
        Me.button1EndProcess.Location = New System.Drawing.Point(583, 65)
        Me.button1EndProcess.Name = "button1EndProcess"
        Me.button1EndProcess.Size = New System.Drawing.Size(135, 23)
        Me.button1EndProcess.Text = "End Process"
        Me.button1EndProcess.UseVisualStyleBackColor = False
        AddHandler Me.button1EndProcess.Click, AddressOf Me.button1EndProcess_Click
        '
        'Form1
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(730, 462)
        Me.Controls.Add(Me.button1EndProcess)
        Me.Controls.Add(Me.listView1)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Process Manager"
        AddHandler Me.Load, AddressOf Me.Form1_Load
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
